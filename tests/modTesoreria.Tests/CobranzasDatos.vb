Imports modEntities

''' <summary>Rows the collection tests share: a client with an invoice in two instalments, and receipts.</summary>
Public Module CobranzasDatos

    ''' <summary>A new client owing an invoice in two instalments of importe (the first overdue) on DEUDORES POR VENTAS.</summary>
    Public Function ClienteConFactura(importe As Decimal, Optional credito As Decimal = 0, Optional conciliado As Boolean = True) As cliente
        ' Plain SQL through Base.Valor, so the rows go into the same transaction the session's
        ' queries use.
        Base.Valor("INSERT INTO entidad (apellido, nombre, adicionales) VALUES ('CLIENTE', 'DE COBRANZAS', '{""EMAIL"":""cliente@example.com""}')")
        ' LAST_INSERT_ID on the same connection returns the entidad id, which the cliente row
        ' reuses as its own id.
        Dim id = CInt(Base.Valor("SELECT LAST_INSERT_ID()"))
        Base.Valor("INSERT INTO cliente (id, cupo) VALUES (@p0, 100000)", id)
        ' The voucher is built from the id, so it is unique per client: id 42 gives "A
        ' 0001-00000042".
        Dim comp = "A 0001-" & id.ToString("00000000")
        Base.Valor("INSERT INTO proceso (comprobante, fechahora, fecha_operacion) VALUES (@p0, '2026-01-02', '2026-01-02')", comp)
        Dim proc = CInt(Base.Valor("SELECT LAST_INSERT_ID()"))
        Base.Valor("INSERT INTO factura (nro_factura, tipo, tipo_factura, fecha, vencimiento, sucursal_id, entidad_id, usuario_id, conciliado, proceso_id) " &
              "VALUES (@p0, 'A', 'VENTA', '2026-01-02', '2026-02-02', 1, @p1, 1, @p2, @p3)", "0001-" & id.ToString("00000000"), id, conciliado, proc)
        ' Two instalments of importe go on 11201, due 2026-02-02 and 2027-06-02, against 41301 for
        ' importe * 2, so the entry balances. For example, 2200 gives 2200 + 2200 in debe and 4400
        ' in haber.
        Base.Valor("INSERT INTO libro_diario (cuenta_id, debe, haber, proceso_id, sucursal_id, entidad_id, moneda_id, conciliado, vencimiento, comprobante, cuota, cuotas, fechahora) VALUES " &
              "(11201, @p0, 0, @p1, 1, @p2, 1, @p3, '2026-02-02', @p4, 1, 2, '2026-01-02'), (11201, @p0, 0, @p1, 1, @p2, 1, @p3, '2027-06-02', @p4, 2, 2, '2026-01-02'), " &
              "(41301, 0, @p0 * 2, @p1, 1, @p2, 1, @p3, '2026-01-02', @p4, 0, 0, '2026-01-02')", importe, proc, id, conciliado, comp)
        If credito > 0 Then
            ' An optional credit on 21211 with proceso_id 0, kept outside the invoice's process.
            Base.Valor("INSERT INTO libro_diario (cuenta_id, debe, haber, proceso_id, sucursal_id, entidad_id, moneda_id, conciliado, vencimiento, comprobante, fechahora) " &
                  "VALUES (21211, 0, @p0, 0, 1, @p1, 1, 1, '2026-01-05', 'ANTICIPO', '2026-01-05')", credito, id)
        End If
        Return cliente.FillById(id, ClsMain.Conexion())
    End Function

    ''' <summary>What the client still owes on the invoice's instalment.</summary>
    Public Function DeudaCuota(cli As cliente, cuota As Integer) As Decimal
        ' The balance of one instalment on 11201; COALESCE turns the missing sum of an instalment
        ' with no lines into 0.
        Return CDec(Base.Valor("SELECT COALESCE(SUM(debe - haber), 0) FROM libro_diario WHERE entidad_id = @p0 AND cuenta_id = 11201 AND cuota = @p1", cli.id, cuota))
    End Function

    ''' <summary>The client's first instalment (or importe of it) collected in cash in a receipt saved as FrmCobranzas saves it.</summary>
    Public Function ReciboNuevo(cli As cliente, Optional sucursal_id As Integer = 1, Optional conciliado As Boolean = True, Optional contabilizar As Boolean = True,
                                Optional importe As Decimal = 0) As recibo
        Dim cls As New ClsCobranzas(ClsVariablesSesion.Instancia) With {.Cliente = cli}
        ' CargarCuotas fills lst_LibroDiario, from which the first instalment is taken below.
        cls.CargarCuotas(False, Nothing, Nothing, False)
        ' First throws when the branch has no collection point of sale with the requested
        ' conciliado.
        Dim pv = pto_vta.FillListBySucursal(sucursal_id, ClsMain.Conexion()).First(Function(p) p.pto_vta_grupo_id = pto_vta_grupo.Cobranza AndAlso p.conciliado = conciliado)
        cls.Recibo = New recibo With {.cliente_id = cli.id, .Cliente = cli, .sucursal_id = sucursal_id, .usuario_id = 1, .pto_vta_id = pv.id, .tipo = "X",
                                      .tipo_recibo = "COBRANZA", .conciliado = conciliado, .fechahora = ClsMain.FechaHora,
                                      .lst_ReciboLinea = New List(Of recibo_linea), .lst_Pago = New List(Of pago)}
        ' The receipt number is the point of sale's vNro, then a dash, then ReturnLastNro padded
        ' to eight digits.
        cls.Recibo.nro_recibo = pv.vNro & "-" & cls.ReturnLastNro().ToString("00000000")
        cls.AgregarCuotaARecibo(cls.lst_LibroDiario.First(Function(l) l.cuota = 1))
        ' A positive importe replaces the instalment's amount on the line, for a partial
        ' collection.
        If importe > 0 Then cls.Recibo.lst_ReciboLinea(0).importe = importe
        Dim fp = forma_pago.FillById(1, ClsMain.Conexion())
        ' A single cash payment of the receipt's total keeps what is collected equal to the lines.
        cls.Recibo.lst_Pago.Add(New pago With {.Forma_pago = fp, .forma_pago_id = fp.id, .importe = cls.Recibo.v_total})
        cls.IniciarTrn()
        ' contabilizar is passed on to PersistirCobranza; the commit comes only after it.
        cls.PersistirCobranza(contabilizar)
        cls.gettrn.Commit()
        ' The receipt is reread from the database, so callers see the saved values.
        Return recibo.FillById(cls.Recibo.id, ClsMain.Conexion())
    End Function

    ''' <summary>True when the entries of the process balance (debe = haber) and exist.</summary>
    Public Function AsientoCobranzaBalanceado(proceso_id As Integer) As Boolean
        Dim debe = CDec(Base.Valor("SELECT COALESCE(SUM(debe), 0) FROM libro_diario WHERE proceso_id = @p0", proceso_id))
        Dim haber = CDec(Base.Valor("SELECT COALESCE(SUM(haber), 0) FROM libro_diario WHERE proceso_id = @p0", proceso_id))
        ' Requiring debe to be nonzero keeps a process with no lines from counting as balanced.
        Return debe <> 0 AndAlso debe = haber
    End Function
End Module
