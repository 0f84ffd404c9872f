Imports modEntities
Imports Xunit

''' <summary>
''' Tests the treasury ClsZalritix against the in-memory gateway of modWebServices.ClsZalritix,
''' which holds payment states shared for the whole run.
''' </summary>
Public Class ClsZalritixTests
    Inherits Base

    ''' <summary>A payment of the client's invoice made through the gateway, in cash pesos.</summary>
    Private Function PagoDeFactura(cli As cliente, importe As Decimal) As pago
        ' ClienteConFactura gives each client exactly one invoice, so this scalar is its id.
        Dim fac = CInt(Valor("SELECT id FROM factura WHERE entidad_id = @p0", cli.id))
        Dim p As New pago With {.factura_id = fac, .forma_pago_id = 1, .importe = importe}
        p.Insert(Sesion.getConn, Nothing)
        Return p
    End Function

    <Fact>
    Public Sub RegistraComoReciboLosPagosAprobadosPorLaPasarela()
        ' Closes the shifts that the start's user left open, so none left over from an earlier
        ' test becomes the session's shift.
        CerrarTurnosAbiertos()
        Dim cli = ClienteConFactura(2200)
        Dim aprobado = PagoDeFactura(cli, 2200)
        Dim rechazado = PagoDeFactura(cli, 700)
        ' Only the approved payment passes BuscarPagosConfirmados, because its filter keeps
        ' APROBADO states whose id no live receipt names yet.
        modWebServices.ClsZalritix.RegistrarOperacion(aprobado.id, "APROBADO")
        modWebServices.ClsZalritix.RegistrarOperacion(rechazado.id, "RECHAZADO")
        ClsZalritix.RegistrarPagosConfirmados("")

        ' Exactly one receipt exists for the client today: the rejected 700 produced none.
        Dim r = recibo.FillListByFilter(Sesion.getConn, Date.Today, Date.Today, cli.id, True, 0, "AMBOS", True, 0, False, 0, False).Single()
        ' The receipt names the payment in its pago_zalritix_id adicional, which is what later
        ' runs read to skip it.
        Assert.Equal(aprobado.id, CInt(r.getAdicional("pago_zalritix_id")))
        Assert.Equal(2200D, r.v_total)
        Assert.True(AsientoCobranzaBalanceado(r.proceso_id))
        ' The receipt covers the whole first instalment: 2200 owed minus 2200 collected leaves 0.
        Assert.Equal(0D, DeudaCuota(cli, 1))
        ' strMensajes gathers the lines of every run with EscribirLinea, so Contains is used
        ' rather than equality.
        Assert.Contains("EXITO! Creado el Recibo Nro " & r.nro_recibo, modWebServices.ClsZalritix.strMensajes)

        ' A payment already registered is not registered again.
        ClsZalritix.RegistrarPagosConfirmados("")
        Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM recibo WHERE cliente_id = @p0", cli.id)))
    End Sub
End Class

Public Class ClsCuentaDigitalTests
    Inherits Base

    <Fact>
    Public Sub UnPagoDigitalAsientaBrutoComisionYNeto()
        ' INSERT IGNORE keeps accounts that already exist; acobrar links 11602 to the commission
        ' account 52601.
        Valor("INSERT IGNORE INTO cuenta (id, descripcion) VALUES (11602, 'MERCADO PAGO'), (52601, 'COMISIONES COBROS DIGITALES')")
        Valor("UPDATE cuenta SET acobrar = 52601 WHERE id = 11602")
        ' Clears the cached accounts so that the acobrar value just set is read.
        ClsEnumerados.Instancia.Cuentas = Nothing
        Dim cls As New ClsCuentaDigital
        cls.cuentaDigital = New cuenta_digital With {.EstadoFila = "N"c, .descripcion = "MERCADO PAGO", .entidad_id = 1, .cuenta_id = 11602}
        ' EstadoFila "N" makes persistirCuentaDigital insert the account, which gives it an id.
        cls.persistirCuentaDigital()
        Assert.NotEqual(0, cls.cuentaDigital.id)

        Dim cli = ClienteConFactura(1000)
        Dim fac = CInt(Valor("SELECT id FROM factura WHERE entidad_id = @p0", cli.id))
        Dim p As New pago With {.factura_id = fac, .forma_pago_id = 1, .importe = 1000}
        p.Insert(Sesion.getConn, Nothing)
        Dim pd As New pago_digital With {.pago_id = p.id, .cuenta_digital_id = cls.cuentaDigital.id, .fecha_pago = Date.Today,
                                         .importe_bruto = 1000, .importe_comision = 35, .nro_cupon = "MP-" & p.id}
        pd.Insert(Sesion.getConn, Nothing)
        cls.LstPagosDigitales.Add(pago_digital.FillById(pd.id, Sesion.getConn))
        cls.IniciarTrn()
        cls.PresistirPagoDigital()
        cls.gettrn.Commit()

        ' The entry is found through the coupon number, which it carries as its comprobante.
        Dim proc = CInt(Valor("SELECT proceso_id FROM libro_diario WHERE comprobante = @p0 AND cuenta_id = 11602", pd.nro_cupon))
        Assert.True(AsientoCobranzaBalanceado(proc))
        ' The gross 1000 is split into a net of 1000 − 35 = 965 on the digital account and 35 on
        ' commissions, against 1000 in haber on 11101.
        Assert.Equal(965D, CDec(Valor("SELECT debe FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = 11602", proc)))
        Assert.Equal(35D, CDec(Valor("SELECT debe FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = 52601", proc)))
        Assert.Equal(1000D, CDec(Valor("SELECT haber FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = 11101", proc)))
    End Sub
End Class
