' Backs a purchase-order authorization screen: it loads the session branch's orders for a date
' range, supplies sorted supplier and branch lists from the shared ClsEnumerados cache, and saves
' the current order with its lines. Entity properties create an empty object on first read, so
' callers never get Nothing from them. Saving runs on the inherited getConn and gettrn and does
' not start or commit a transaction here, so the caller must manage it around
' PersistirOrdenCompra. Option Compare Text makes string tests such as EstadoFila = "D"
' case-insensitive.
Option Compare Text

Imports modEntities
Imports modFunciones

Public Class ClsAutorizarOrdenesCompra
    Inherits ClsMain


    Private _OrdenCompraLinea As ordencompra_linea

    Private _OrdenCompra As ordencompra
    Private _Gasto As gasto
    Private _GastoLinea As gasto_linea
    Private _lst_ordenesCompra As List(Of ordencompra)

    Public Property Ordencompra() As ordencompra
        Get
            If _OrdenCompra Is Nothing Then
                _OrdenCompra = New ordencompra
            End If
            Return _OrdenCompra
        End Get
        Set(ByVal value As ordencompra)
            _OrdenCompra = value
        End Set
    End Property

    Public Property OrdenCompraLinea() As ordencompra_linea
        Get
            If _OrdenCompraLinea Is Nothing Then
                _OrdenCompraLinea = New ordencompra_linea
            End If
            Return _OrdenCompraLinea
        End Get
        Set(ByVal value As ordencompra_linea)
            _OrdenCompraLinea = value
        End Set
    End Property


    Public Property Gasto() As gasto
        Get
            If _Gasto Is Nothing Then
                _Gasto = New gasto
            End If
            Return _Gasto
        End Get
        Set(ByVal value As gasto)
            _Gasto = value
        End Set
    End Property

    Public Property GastoLinea() As gasto_linea
        Get
            If _GastoLinea Is Nothing Then
                _GastoLinea = New gasto_linea
            End If
            Return _GastoLinea
        End Get
        Set(ByVal value As gasto_linea)
            _GastoLinea = value
        End Set
    End Property

    Public Function getListaProveedores() As List(Of proveedor)
        Dim lst As New List(Of proveedor)
        ' Returns a new list sorted by razon_social, so a caller adding or removing entries leaves
        ' the cached lst_Proveedor unchanged.
        lst.AddRange((From p As proveedor In ClsEnumerados.Instancia.lst_Proveedor Order By p.razon_social).ToList)
        Return lst
    End Function

    Public Function getListaSucursales() As List(Of sucursal)
        Dim lst As New List(Of sucursal)
        lst.AddRange((From p As sucursal In ClsEnumerados.Instancia.lst_Sucursal Order By p.nombre).ToList)
        Return lst
    End Function

    Public Property lst_ordenCompra() As List(Of ordencompra)
        Get
            If _lst_ordenesCompra Is Nothing Then
                _lst_ordenesCompra = New List(Of ordencompra)
            End If
            Return _lst_ordenesCompra
        End Get
        Set(ByVal value As List(Of ordencompra))
            _lst_ordenesCompra = value
        End Set
    End Property

    Public Sub CargarOrdenes(desde As Date, hasta As Date)
        ' Filters by the session's current branch id and the desde–hasta range; the last argument
        ' is passed as Nothing.
        _lst_ordenesCompra = ordencompra.FillListOrdenesCompraxSucursal(getConn, ClsVariablesSesion.Instancia.Sucursal.id, desde, hasta, Nothing)
        ' Removes repeated orders by grouping on id and keeping the first of each group, in
        ' first-seen order, e.g. ids 5, 5, 7 become 5, 7.
        _lst_ordenesCompra = (From x In _lst_ordenesCompra Group By x.id Into g = Group Select g.First()).ToList
    End Sub

    Public Sub PersistirOrdenCompra()
        With Ordencompra
            ' Lines are deleted before the header, so no line is left pointing at a removed order.
            If .EstadoFila = "D" Then
                For Each lin As ordencompra_linea In Ordencompra.lst_OrdencompraLinea
                    lin.Delete(getConn, gettrn)
                Next
                .Delete(getConn, gettrn)
            Else
                ' The header is saved first and its id is then copied into each line's
                ' ordencompra_id, so lines of a new order get their parent's id.
                .InsertUpdate(getConn, gettrn)
                For Each lin As ordencompra_linea In Ordencompra.lst_OrdencompraLinea
                    lin.ordencompra_id = Ordencompra.id
                    lin.InsertUpdate(getConn, gettrn)
                Next
            End If
        End With
    End Sub

    Public Function SeccionRestringida(nombreForm As String, nombreSeccion As String) As Boolean
        ' The form-name match ignores surrounding spaces and case; an unknown form is treated as
        ' unrestricted and returns False.
        Dim frm As formulario = ClsEnumerados.Instancia.Formularios.Find(Function(x) x.nombre_form.Trim.ToUpper = nombreForm.Trim.ToUpper)
        If frm IsNot Nothing Then
            Return rol_restriccion.SeccionRestringida(frm.id, nombreSeccion.Trim, Nothing)
        Else
            Return False
        End If
    End Function

End Class
