Imports modEntities

''' <summary>The costs the card company charges on a coupon, worked out from its plan's promotion.</summary>
Public Class ClsCalculos
    Inherits ClsMain

    Public Sub New(sesion As ClsVariablesSesion)
        If sesion IsNot Nothing Then ClsVariablesSesion.Instancia = sesion
    End Sub

    ''' <summary>
    ''' Fills the coupon's lst_TarjetaCuponGastos (not saved): the card company's commission
    ''' (porcentaje_tarjeta) and the merchant's share of the promotion (porcentaje_comercio), on the
    ''' coupon's total with its surcharge. A kind of cost not yet stored goes with id 0, for the caller
    ''' to insert. Returns one line per cost, or "" when there is none.
    ''' </summary>
    Public Function CalcularGastosCupon(pt As pago_tarjeta) As String
        Dim total As Decimal = pt.Pago.v_total
        Dim percepciones = ClsEntidadBase(Of tarjeta_percepcion).FillList(getConn)
        Dim lineas As New List(Of String)
        pt.lst_TarjetaCuponGastos = New List(Of tarjeta_cupon_gasto)
        For Each costo In {New KeyValuePair(Of String, Decimal)("COMISION TARJETA", pt.porcentaje_tarjeta),
                           New KeyValuePair(Of String, Decimal)("PROMOCION COMERCIO", pt.porcentaje_comercio)}
            If costo.Value = 0 Then Continue For
            Dim importe = Math.Round(total * costo.Value / 100, 2, MidpointRounding.AwayFromZero)
            Dim percepcion = If(percepciones.Find(Function(p) p.descripcion.Trim.ToUpper = costo.Key), New tarjeta_percepcion With {.descripcion = costo.Key})
            pt.lst_TarjetaCuponGastos.Add(New tarjeta_cupon_gasto With {.pago_tarjeta_id = pt.id, .tarjeta_percepcion_id = percepcion.id,
                                                                        .Tarjeta_Percepcion = percepcion, .importe = importe})
            lineas.Add(String.Format("{0} ({1}%): {2:N2}", costo.Key, costo.Value, importe))
        Next
        Return String.Join(vbCrLf, lineas)
    End Function
End Class
