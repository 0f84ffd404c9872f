Imports modEntities

''' <summary>Accounting-side tasks of the currencies.</summary>
Public Class ClsCuenta
    Inherits ClsMain

    ''' <summary>Pushes the changed rates (each currency once) to the web store, which reprices its products.</summary>
    Public Sub ActualizarProductosSimpleCommerce(lst As List(Of moneda))
        If lst Is Nothing OrElse lst.Count = 0 Then Return
        modWebServices.ClsSimpleCommerce.ActualizarCotizaciones(lst.GroupBy(Function(m) m.id).Select(Function(g) g.Last))
    End Sub
End Class
