Imports modEntities
Imports Xunit

Public Class FrmBancoOperacionesTests
    Inherits Base

    Private Function Abrir(tab As String) As FrmBancoOperaciones
        Dim frm = Dialogos.Abrir(New FrmBancoOperaciones(Sesion))
        frm.tbcOperaciones.SelectedTab = frm.tbcOperaciones.TabPages.Cast(Of TabPage).First(Function(t) CStr(t.Tag) = tab)
        Application.DoEvents()
        Return frm
    End Function

    Private Shared Function Guardar(frm As FrmBancoOperaciones) As banco_operacion
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnAceptar.PerformClick()
            Assert.Contains("éxito", d.Mensajes.Last())
        End Using
        CerrarReportes()
        Return UltimaOperacion()
    End Function

    ''' <summary>Adds the notes in FrmBilletes: each one denomination and serial.</summary>
    Private Shared Sub CargarNotas(f As FrmBilletes, denominacion As String, ParamArray series As String())
        For Each s In series
            f.txtDenominacion.Text = denominacion
            f.txtNroSerie.Text = s
            f.btnAgregarBill.PerformClick()
        Next
    End Sub

    <Fact>
    Public Sub DepositoDeDolaresConSusBilletes()
        Dim bsc = CuentaBancaria(2)
        Apertura(11103, 2, 1000)
        Dim caja = Saldo(11103)
        Dim s1 = Unico("A"), s2 = Unico("B"), s3 = Unico("C")
        Dim frm = Abrir("DEPOSITO")
        ElegirId(frm.cbxDepCuentaOrigen, 11103)
        frm.cbxDepBancoCuentaDestino.SelectedValue = bsc.id
        frm.txtDepImporte.Text = "300"
        frm.txtNroReferencia.Text = "DEP-USD"
        Assert.True(frm.lklDepBilletes.Visible)
        ' Without its banknotes foreign cash is refused.
        Dim antes = ValorDb("SELECT COUNT(*) FROM banco_operacion")
        frm.btnAceptar.PerformClick()
        Assert.Equal("Ingrese los billetes, correspondientes", frm.ErrorProvider1.GetError(frm.lklDepBilletes))
        Assert.Equal(antes, ValorDb("SELECT COUNT(*) FROM banco_operacion"))
        ' FrmBilletes keeps the dialog open while the notes do not add up to the amount.
        Using New Dialogos(New Action(Of Form)(Sub(f)
                               Dim fb = CType(f, FrmBilletes)
                               CargarNotas(fb, "100", s1, s2)
                               fb.btnAceptar.PerformClick()
                               Assert.Equal("Los billetes indicados no coinciden con el importe.", fb.ErrorProvider1.GetError(fb.lblDiferencia))
                               CargarNotas(fb, "100", s3)
                               fb.btnAceptar.PerformClick()
                           End Sub))
            Clic(frm.lklDepBilletes)
        End Using
        Dim bo = Guardar(frm)
        Assert.Equal("DEPOSITO", bo.tipo)
        Assert.Equal(300D, bo.importe)
        Assert.True(Balanceado(bo.proceso_id))
        Assert.Equal(300D, Saldo(bsc.cuenta_id))
        Assert.Equal(caja - 300D, Saldo(11103))
        Assert.Equal(3L, ValorDb("SELECT COUNT(*) FROM billete_movimiento m JOIN billete b ON b.id = m.billete_id WHERE m.proceso_id = @p0 AND m.tipo = 'EGRESO' AND b.nro_serie IN (@p1, @p2, @p3)", bo.proceso_id, s1, s2, s3))
    End Sub
End Class
