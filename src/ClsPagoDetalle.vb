Imports modEntities
Imports modEntities.ClsMain
''' <summary>
''' Holds a payment detail with its expense, invoice and detail list. Each getter creates an empty
''' instance on first read, so callers never get Nothing.
''' </summary>
Public Class ClsPagoDetalle
    Inherits ClsMain
    ''' <summary>
    ''' Stays Nothing until the property is read or assigned; only a read through the property
    ''' creates the empty instance, not use of the field.
    ''' </summary>
    Private _PagoDetalle As pago_detalle
    Private _Gasto As gasto
    Private _Factura As factura
    Private _lstPagoDetalle As List(Of pago_detalle)
    Public Property PagoDetalle As pago_detalle
        Get
            If _PagoDetalle Is Nothing Then _PagoDetalle = New pago_detalle
            Return _PagoDetalle
        End Get
        Set(value As pago_detalle)
            ' Assigning Nothing is allowed: the next read builds a fresh empty pago_detalle, so
            ' earlier data is dropped.
            _PagoDetalle = value
        End Set
    End Property
    Public Property Gasto As gasto
        Get
            If _Gasto Is Nothing Then _Gasto = New gasto
            Return _Gasto
        End Get
        Set(value As gasto)
            _Gasto = value
        End Set
    End Property
    Public Property Factura As factura
        Get
            If _Factura Is Nothing Then _Factura = New factura
            Return _Factura
        End Get
        Set(value As factura)
            _Factura = value
        End Set
    End Property
    Public Property lstPagoDetalle As List(Of pago_detalle)
        Get
            ' The new list is stored before it is returned, so items added through
            ' lstPagoDetalle.Add remain on later reads.
            If _lstPagoDetalle Is Nothing Then _lstPagoDetalle = New List(Of pago_detalle)
            Return _lstPagoDetalle
        End Get
        Set(value As List(Of pago_detalle))
            ' The list is kept by reference, so the caller's later changes to it show up here.
            _lstPagoDetalle = value
        End Set
    End Property
End Class
