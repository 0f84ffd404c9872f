' Stand-in for the web store (SimpleCommerce) price push, a server not reachable here. It keeps in
' memory the currency rates it was sent, as the store would hold them.
Imports modEntities

Public Class ClsSimpleCommerce

    ''' <summary>The rate the store holds for each currency (moneda id).</summary>
    Public Shared ReadOnly Property Cotizaciones As New Dictionary(Of Integer, Decimal)

    ''' <summary>Sends the rates of the currencies; the store reprices its products with them.</summary>
    Public Shared Sub ActualizarCotizaciones(lst As IEnumerable(Of moneda))
        For Each m In lst
            Cotizaciones(m.id) = m.cotizacion
        Next
    End Sub
End Class
