' Holds one product and a product list for callers, and fills the list through
' producto.FillListByFilter using the connection from getConn. Both FindProductos overloads
' replace lstProducto with a new result. They differ only in which filter slots get the caller's
' values.
Imports modEntities

Public Class ClsProducto
    Inherits ClsMain

    Private Property _Producto As producto
    ''' <summary>
    ''' Never returns Nothing: an empty value, even one just set to Nothing, is replaced by a new
    ''' producto when read.
    ''' </summary>
    Public Property Producto As producto
        Get
            If _Producto Is Nothing Then
                _Producto = New producto
            End If
            Return _Producto
        End Get
        Set(value As producto)
            _Producto = value
        End Set
    End Property

    Private _lstProducto As List(Of producto)
    Public Property lstProducto As List(Of producto)
        Get
            If _lstProducto Is Nothing Then
                _lstProducto = New List(Of producto)
            End If
            Return _lstProducto
        End Get
        Set(value As List(Of producto))
            _lstProducto = value
        End Set
    End Property

    Public Sub FindProductos(Optional ByVal desc As String = "", Optional cod As String = "", Optional CodProv As String = "")
        lstProducto = producto.FillListByFilter(getConn, desc, cod, CodProv, 0, "", Nothing, "", 0, 0, False, 0, False, False, Nothing, Date.MinValue, False, Nothing, Date.MinValue, "", 0, "", False, Nothing, Nothing, 0)
    End Sub

    Public Sub FindProductos(ByVal RubroId As Integer, ByVal Mark As String)
        lstProducto = Nothing
        ' Mark goes into the first slot, where the other overload puts desc, and RubroId goes into
        ' the fourth slot; both code slots stay empty.
        lstProducto = producto.FillListByFilter(getConn, Mark, "", "", RubroId, "", Nothing, "", 0, 0, False, 0, False, False, Nothing, Date.MinValue, False, Nothing, Date.MinValue, "", 0, "", False, Nothing, Nothing, 0)
    End Sub
End Class
