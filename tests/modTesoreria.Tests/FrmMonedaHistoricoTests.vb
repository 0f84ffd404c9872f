Imports modEntities
Imports Xunit

''' <summary>
''' The test saves quotes through FrmMonedaHistorico and checks the moneda table, its history and
''' the store's quotes.
''' </summary>
Public Class FrmMonedaHistoricoTests
    Inherits Base

    ''' <summary>
    ''' Finds the quote box whose Tag is the currency with that id; First throws if there is none.
    ''' </summary>
    Private Shared Function Caja(frm As FrmMonedaHistorico, moneda_id As Integer) As TextBox
        Return frm.pnlCotizaciones.Controls.OfType(Of TextBox).First(Function(t) CType(t.Tag, moneda).id = moneda_id)
    End Function

    <Fact>
    Public Sub GuardarCotizacionesEscribeHistoricoYActualizaLaTienda()
        ' The history count of currency 3 is taken before saving, to show no row is added for it.
        Dim antes = CInt(Valor("SELECT COUNT(*) FROM moneda_historico WHERE moneda_id = 3"))
        Try
            Dim frm = Dialogos.Abrir(New FrmMonedaHistorico(Sesion))
            Assert.True(Caja(frm, 3).ReadOnly)
            Caja(frm, 2).Text = "1250"
            ' Setting Text in code bypasses ReadOnly, so currency 3 gets a value the save must
            ' ignore.
            Caja(frm, 3).Text = "5"
            frm.btnGuardar.PerformClick()
            ' After saving, the form is closed or hidden.
            Assert.True(frm.IsDisposed OrElse Not frm.Visible)
            Assert.Equal(1250D, CDec(Valor("SELECT cotizacion FROM moneda WHERE id = 2")))
            Assert.Equal(1250D, CDec(Valor("SELECT cotizacion FROM moneda_historico WHERE moneda_id = 2 ORDER BY id DESC LIMIT 1")))
            ' Currency 4 gets a history row even though its box was not touched.
            Assert.NotNull(Valor("SELECT id FROM moneda_historico WHERE moneda_id = 4"))
            ' The dependent currency is read-only: what was typed there is not saved.
            Assert.Equal(1000D, CDec(Valor("SELECT cotizacion FROM moneda WHERE id = 3")))
            Assert.Equal(antes, CInt(Valor("SELECT COUNT(*) FROM moneda_historico WHERE moneda_id = 3")))
            ' The store's quote table takes the new 1250 and still holds currency 3.
            Assert.Equal(1250D, modWebServices.ClsSimpleCommerce.Cotizaciones(2))
            Assert.True(modWebServices.ClsSimpleCommerce.Cotizaciones.ContainsKey(3))
        Finally
            ' Runs even when an assertion fails: the quote goes back to 1000 and the cached
            ' currency list is cleared for other tests.
            Valor("UPDATE moneda SET cotizacion = 1000 WHERE id = 2")
            ClsEnumerados.Instancia.lst_Moneda = Nothing
        End Try
    End Sub
End Class
