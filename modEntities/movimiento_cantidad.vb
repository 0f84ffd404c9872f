''' <summary>A movement of a quantity of a product in a deposit.</summary>
Public Class movimiento_cantidad
    Inherits ClsEntidadBase(Of movimiento_cantidad)

    Public Property producto_id As Integer
    Public Property deposito_id As Integer
    Public Property cantidad As Decimal
    Public Shadows Property fechahora As DateTime
    Public Property movimiento_estado_id As Integer
    Public Property usuario_id As Integer

    ''' <summary>Totals set by the caller.</summary>
    Public Property npCanEgreso As Decimal
    Public Property npCantIngreso As Decimal

    Private _Movimiento_estado As movimiento_estado
    Public Property Movimiento_estado As movimiento_estado
        Get
            Return Navegar(_Movimiento_estado, movimiento_estado_id)
        End Get
        Set(value As movimiento_estado)
            _Movimiento_estado = value
        End Set
    End Property

    Public ReadOnly Property v_Deposito As String
        Get
            ' Queried on each read; "" when the query returns nothing for the deposit id.
            Return CStr(If(Escalar("SELECT nombre FROM deposito WHERE id = @p0", getConn, deposito_id), ""))
        End Get
    End Property

    Public ReadOnly Property v_Producto As String
        Get
            ' Same lookup for the product's descripcion, "" when the query returns nothing.
            Return CStr(If(Escalar("SELECT descripcion FROM producto WHERE id = @p0", getConn, producto_id), ""))
        End Get
    End Property

    ''' <summary>
    ''' The movements from desde to the end of hasta, filtered by product, user and state (0 all),
    ''' by the state's effect and name ("" all) and by deposits (ids separated by commas, "" all).
    ''' </summary>
    Public Shared Function FillListByParameters(producto_id As Integer, desde As Date, hasta As Date, usuario_id As Integer,
                                                movimiento_estado_id As Integer, efecto As String, nombreEstado As String,
                                                depositoIds As String) As List(Of movimiento_cantidad)
        ' desde and hasta must stay first, as the SQL names them @p0 and @p1; hasta is moved to
        ' midnight starting the next day and compared with <, so a hasta at 15:00 on a day still
        ' takes every movement of that whole day.
        Dim valores As New List(Of Object) From {desde, hasta.Date.AddDays(1)}
        ' The LEFT JOIN keeps movements with no state row, but the efecto and name filters compare
        ' me columns, so such movements drop out when either is given.
        Dim sql = "SELECT mc.* FROM movimiento_cantidad mc LEFT JOIN movimiento_estado me ON me.id = mc.movimiento_estado_id" &
                  " WHERE mc.fechahora >= @p0 AND mc.fechahora < @p1"
        ' Each optional filter appends its value to valores through libro_diario.Marca and puts
        ' the text it returns into the SQL; a 0 id skips the filter.
        If producto_id <> 0 Then sql &= " AND mc.producto_id = " & libro_diario.Marca(valores, producto_id)
        If usuario_id <> 0 Then sql &= " AND mc.usuario_id = " & libro_diario.Marca(valores, usuario_id)
        If movimiento_estado_id <> 0 Then sql &= " AND mc.movimiento_estado_id = " & libro_diario.Marca(valores, movimiento_estado_id)
        If Not String.IsNullOrEmpty(efecto) Then sql &= " AND me.efecto = " & libro_diario.Marca(valores, efecto)
        If Not String.IsNullOrEmpty(nombreEstado) Then sql &= " AND me.nombre = " & libro_diario.Marca(valores, nombreEstado)
        ' When depositoIds yields no ids, no deposit filter is added and every deposit is
        ' included.
        Dim ids = libro_diario.IdsDeTexto(depositoIds)
        If ids.Count > 0 Then sql &= " AND mc.deposito_id IN (" & libro_diario.Marcas(valores, ids) & ")"
        ' Runs on Conexion() rather than a passed connection, oldest movement first.
        Return Consulta(sql & " ORDER BY mc.fechahora", Conexion(), valores.ToArray())
    End Function
End Class
