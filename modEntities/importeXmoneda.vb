''' <summary>
''' One currency's part of a payment order (not a table): what its lines owe in that currency, the
''' payments and the withholdings that settle it.
''' </summary>
Public Class importeXmoneda
    Public Property moneda As moneda
    ''' <summary>The lines' total in this currency.</summary>
    Public Property importe As Decimal

    Private _lstPagoProv As List(Of pago_prov)
    Public Property lstPagoProv As List(Of pago_prov)
        Get
            If _lstPagoProv Is Nothing Then _lstPagoProv = New List(Of pago_prov)
            Return _lstPagoProv
        End Get
        Set(value As List(Of pago_prov))
            _lstPagoProv = value
        End Set
    End Property

    Private _lstOrdenPagoRetencion As List(Of orden_pago_retencion)
    Public Property lstOrdenPagoRetencion As List(Of orden_pago_retencion)
        Get
            If _lstOrdenPagoRetencion Is Nothing Then _lstOrdenPagoRetencion = New List(Of orden_pago_retencion)
            Return _lstOrdenPagoRetencion
        End Get
        Set(value As List(Of orden_pago_retencion))
            _lstOrdenPagoRetencion = value
        End Set
    End Property

    Public ReadOnly Property SimbNom As String
        Get
            Return moneda.simbolo & " " & moneda.nombre
        End Get
    End Property

    ''' <summary>What the payments settle in this currency.</summary>
    Public ReadOnly Property v_TotalAPagar As Decimal
        Get
            Return lstPagoProv.Sum(Function(p) p.apagar)
        End Get
    End Property

    ''' <summary>The base the withholdings were computed on.</summary>
    Public ReadOnly Property v_Neto As Decimal
        Get
            Return lstOrdenPagoRetencion.Sum(Function(r) r.importe_neto)
        End Get
    End Property

    ''' <summary>What is still unpaid: the lines less payments and withholdings (held in pesos, taken at the first payment's rate).</summary>
    Public ReadOnly Property v_saldo As Decimal
        Get
            Dim cotizacion As Decimal = If(lstPagoProv.Count > 0 AndAlso lstPagoProv.First.cotizacion <> 0, lstPagoProv.First.cotizacion, 1D)
            Return Math.Round(importe - v_TotalAPagar - lstOrdenPagoRetencion.Sum(Function(r) r.importe_retenido) / cotizacion, 2)
        End Get
    End Property

    ''' <summary>
    ''' The order split per currency: each line goes to its currency, each payment to that of its
    ''' payment method (to pesos when no line is in it) and the withholdings to pesos.
    ''' </summary>
    Public Shared Function Agrupar(op As orden_pago) As List(Of importeXmoneda)
        Dim lista As New List(Of importeXmoneda)
        Dim obtener = Function(moneda_id As Integer, crear As Boolean) As importeXmoneda
                          Dim ixm = lista.Find(Function(x) x.moneda.id = moneda_id)
                          If ixm Is Nothing AndAlso crear Then
                              ixm = New importeXmoneda With {.moneda = If(moneda.FillById(moneda_id, ClsMain.Conexion()), New moneda With {.id = moneda_id})}
                              lista.Add(ixm)
                          End If
                          Return ixm
                      End Function
        For Each l In op.lst_OrdenPagoLinea
            obtener(l.v_moneda_id, True).importe += l.importe
        Next
        For Each p In op.lst_PagoProv
            Dim ixm = If(obtener(p.Forma_pago.moneda_id, False), obtener(1, True))
            ixm.lstPagoProv.Add(p)
        Next
        If op.lst_OrdenPagoRetencion.Count > 0 Then obtener(1, True).lstOrdenPagoRetencion.AddRange(op.lst_OrdenPagoRetencion)
        Return lista
    End Function
End Class
