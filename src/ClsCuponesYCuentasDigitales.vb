' Keeps editable accounting entities for digital accounts and card coupons, and writes them to the
' database through the connection and transaction from ClsMain. ClsCuentaDigital saves one digital
' account in its own transaction, choosing insert, update or delete from its row state, and keeps
' LstCuentaDigital in step. For each payment in LstPagosDigitales it also inserts a process record
' and a three-line journal entry tied to that record. That payment path opens and commits no
' transaction itself; it uses whatever getConn and gettrn return. ClsCupones loads card coupons
' for the selected card and merchant within a date range and leaves out those already held in
' lstBlkCupones.
Imports System.Windows.Forms
Imports modEntities

Public Class ClsCuentaDigital
    Inherits ClsMain

    Private _CuentaDigital As cuenta_digital
    Private Property _Pago As pago
    Private Property _PagoDigital As pago_digital
    Private _lstPagosDigitales As List(Of pago_digital)
    Private _lstCuentaDigital As List(Of cuenta_digital)

    ''' <summary>
    ''' Every property here creates its backing object on first read, so the getter never returns
    ''' Nothing; assigning Nothing just makes the next read build a fresh empty instance.
    ''' </summary>
    Public Property cuentaDigital As cuenta_digital
        Get
            If _CuentaDigital Is Nothing Then
                _CuentaDigital = New cuenta_digital
            End If
            Return _CuentaDigital
        End Get
        Set(value As cuenta_digital)
            _CuentaDigital = value
        End Set
    End Property

    Public Property Pago As pago
        Get
            If _Pago Is Nothing Then
                _Pago = New pago
            End If
            Return _Pago
        End Get
        Set(value As pago)
            _Pago = value
        End Set
    End Property
    Public Property PagoDigital As pago_digital
        Get
            If _PagoDigital Is Nothing Then
                _PagoDigital = New pago_digital
            End If
            Return _PagoDigital
        End Get
        Set(value As pago_digital)
            _PagoDigital = value
        End Set
    End Property

    Public Property LstPagosDigitales As List(Of pago_digital)
        Get
            If _lstPagosDigitales Is Nothing Then
                _lstPagosDigitales = New List(Of pago_digital)
            End If
            Return _lstPagosDigitales
        End Get
        Set(value As List(Of pago_digital))
            _lstPagosDigitales = value
        End Set
    End Property

    Public Property LstCuentaDigital As List(Of cuenta_digital)
        Get
            If _lstCuentaDigital Is Nothing Then
                _lstCuentaDigital = New List(Of cuenta_digital)
            End If
            Return _lstCuentaDigital
        End Get
        Set(value As List(Of cuenta_digital))
            _lstCuentaDigital = value
        End Set
    End Property

    ''' <summary>
    ''' Opens a transaction with IniciarTrn and commits it after the row-state branch; any exception
    ''' rolls back and is shown in a message box instead of being thrown, so callers cannot detect a
    ''' failure.
    ''' </summary>
    Public Sub persistirCuentaDigital()
        IniciarTrn()
        Try
            With cuentaDigital
                ' Only 'N', 'U' and 'D' do database work; any other state falls through and the
                ' empty transaction is still committed.
                Select Case .EstadoFila
                    Case "N"c
                        ' The registration date is set only for new rows, and the id returned by
                        ' Insert is stored before the account is added to the list.
                        .fecha_alta = ClsVariablesSesion.Instancia.FechaHoy
                        .id = .Insert(getConn, gettrn)
                        LstCuentaDigital.Add(cuentaDigital)
                    Case "U"c
                        .Update(getConn, gettrn)
                    Case "D"c
                        .Delete(getConn, gettrn)
                        LstCuentaDigital.Remove(cuentaDigital)
                End Select
            End With
            gettrn.Commit()
        Catch ex As Exception
            gettrn.Rollback()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each payment gets its own process and journal entry, in list order; an empty list writes
    ''' nothing.
    ''' </summary>
    Public Sub PresistirPagoDigital()
        For Each pd In LstPagosDigitales
            'Genero el proceso para generar el asiento
            Dim P As New proceso("PAGO DIGITAL", "", Date.MinValue, "")
            P.fecha_operacion = pd.fecha_pago
            ' The process must be inserted first because its id becomes proceso_id on all three
            ' journal lines built in PagoDigitalContable.
            P.Insert(getConn, gettrn)
            'Lo marco como registrado
            If pd.vRegistrado = False Then
                pd.Update(getConn, gettrn)
            End If
            'Genero el proceso contable
            PagoDigitalContable(pd, P)
        Next
    End Sub

    ''' <summary>
    ''' Builds a balanced entry: a credit of the gross amount on the payment method's account, and
    ''' debits of the commission and of the net remainder on the digital account's accounts.
    ''' Example: importe_bruto 1000 and importe_comision 35 give haber 1000 against debe 35 + 965.
    ''' </summary>
    Private Sub PagoDigitalContable(pd As pago_digital, P As proceso)
        Dim li As New libro_diario
        Dim lstli As New List(Of libro_diario)
        li = New libro_diario
        'Entre las formas de pago busco la que mas se aproxime
        Dim libroP = pd.Pago.Proceso.lst_libro_diario.Find(Function(x As libro_diario)
                                                               Return (x.cuenta_id = pd.Pago.Forma_pago.cuenta_id)
                                                           End Function)
        'Pagado
        With li
            .cuenta_id = pd.Pago.Forma_pago.cuenta_id
            .debe = 0
            .haber = pd.importe_bruto
            .proceso_id = P.id
            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            ' A matching line supplies voucher and due date, so the credit refers to the same
            ' document as the original entry; otherwise the invoice number and due date are used.
            If libroP IsNot Nothing Then
                .comprobante = libroP.comprobante
                .vencimiento = libroP.vencimiento
            Else 'No encontré pero le pongo los datos de la factura
                .comprobante = pd.Pago.Factura.nro_factura
                .vencimiento = pd.Pago.Factura.vencimiento
            End If
            ' This line takes its entity from the invoice, while the two debit lines below use the
            ' digital account's entity.
            .entidad_id = pd.Pago.Factura.entidad_id
            .moneda_id = pd.Pago.Forma_pago.moneda_id
            .conciliado = pd.Pago.Factura.conciliado
            lstli.Add(li)
        End With
        'Comision
        li = New libro_diario
        With li
            ' The commission is charged to the acobrar account of the digital account's Cuenta,
            ' with the coupon number as voucher and the payment date as due date.
            .cuenta_id = pd.Cuenta_digital.Cuenta.acobrar
            .debe = pd.importe_comision
            .haber = 0
            .proceso_id = P.id
            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            .comprobante = pd.nro_cupon
            .entidad_id = pd.Cuenta_digital.entidad_id
            .moneda_id = pd.Pago.Forma_pago.moneda_id
            .conciliado = pd.Pago.Factura.conciliado
            .vencimiento = pd.fecha_pago
            lstli.Add(li)
        End With
        'La parte de la empresa
        li = New libro_diario
        With li
            .cuenta_id = pd.Cuenta_digital.cuenta_id
            ' Debiting gross minus commission here makes the three lines balance.
            .debe = (pd.importe_bruto - pd.importe_comision)
            .haber = 0
            .proceso_id = P.id
            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            .comprobante = pd.nro_cupon
            .entidad_id = pd.Cuenta_digital.entidad_id
            .moneda_id = pd.Pago.Forma_pago.moneda_id
            .conciliado = pd.Pago.Factura.conciliado
            .vencimiento = pd.fecha_pago
            lstli.Add(li)
        End With

        ' All three lines are posted together on the same connection and transaction as the
        ' process insert.
        modEntities.libro_diario.AsientoContable(lstli, getConn, gettrn)
    End Sub
End Class

Public Class ClsCupones
    Inherits ClsMain

    Private _tarjeta As tarjeta
    Private _TarjetaComercio As tarjeta_comercio
    Private _lstCuponesDisponibles As List(Of pago_tarjeta)
    Private _lstBlkCupones As List(Of pago_tarjeta)

    Public Property Tarjeta As tarjeta
        Get
            If _tarjeta Is Nothing Then
                _tarjeta = New tarjeta
            End If
            Return _tarjeta
        End Get
        Set(value As tarjeta)
            _tarjeta = value
        End Set
    End Property

    Public Property TarjetaComercio As tarjeta_comercio
        Get
            If _TarjetaComercio Is Nothing Then
                _TarjetaComercio = New tarjeta_comercio
            End If
            Return _TarjetaComercio
        End Get
        Set(value As tarjeta_comercio)
            _TarjetaComercio = value
        End Set
    End Property

    Public Property lstCuponesDisponibles As List(Of pago_tarjeta)
        Get
            If _lstCuponesDisponibles Is Nothing Then
                _lstCuponesDisponibles = New List(Of pago_tarjeta)
            End If
            Return _lstCuponesDisponibles
        End Get
        Set(value As List(Of pago_tarjeta))
            _lstCuponesDisponibles = value
        End Set
    End Property

    Public Property lstBlkCupones As List(Of pago_tarjeta)
        Get
            If _lstBlkCupones Is Nothing Then
                _lstBlkCupones = New List(Of pago_tarjeta)
            End If
            Return _lstBlkCupones
        End Get
        Set(value As List(Of pago_tarjeta))
            _lstBlkCupones = value
        End Set
    End Property

    ''' <summary>
    ''' Replaces lstCuponesDisponibles with the coupons returned for the current Tarjeta and
    ''' TarjetaComercio ids, minus any coupon whose id appears in lstBlkCupones. Example: results
    ''' with ids 1, 2 and 3 and a block list holding id 2 leave coupons 1 and 3.
    ''' </summary>
    Public Sub BuscarCuponesDisponibles(desde As Date, hasta As Date, Optional noTransferidos As Boolean = False, Optional soloNoConciliados As Boolean = False)
        lstCuponesDisponibles = (From pt As pago_tarjeta In pago_tarjeta.FillListByParameters(getConn, desde, hasta, Tarjeta.id, TarjetaComercio.id, True, soloNoConciliados, noTransferidos, False, False, 0, False)
                                Where Not lstBlkCupones.Exists(Function(x) x.id = pt.id)).ToList
    End Sub
End Class
