Imports System.IO
Imports modEntities
Imports Xunit

Public Class ClsExportarTests
    Inherits Base

    ''' <summary>Answers a SaveFileDialog (under Mono a form with the file name box and a Save button).</summary>
    Private Shared Function GuardarComo(ruta As String) As Action(Of Form)
        ' Deferred to the dialog's own message loop: X11 may tick the timer while the window maps.
        Return Sub(f) f.BeginInvoke(New MethodInvoker(
            Sub()
                Dim nombre = Buscar(Of ComboBox)(f).Parent.Controls.OfType(Of ComboBox).First(Function(c) c.Text.StartsWith("RetSellV"))
                nombre.Text = ruta
                Buscar(Of Button)(f, "Save").PerformClick()
            End Sub))
    End Function

    ''' <summary>A loan of 20000 with 500 of costs and 4000 renewed, to a client with document 20123456.</summary>
    Private Sub Prestamo(fecha As Date, nro As String)
        Dim ent As New entidad With {.apellido = "GOMEZ", .nombre = "MARIA", .nro_documento = 20123456}
        ent.Insert(Sesion.getConn, Nothing)
        Valor("INSERT INTO cliente (id) VALUES (@p0)", ent.id)
        Dim ae As New ayuda_economica With {.entidad_id = ent.id, .sucursal_id = 1, .nro_ayuda_economica = nro, .fecha = fecha, .importe = 20000, .gasto = 500}
        ae.Insert(Sesion.getConn, Nothing)
        Dim ren As New ayuda_renovacion With {.ayuda_economica_id = ae.id}
        ren.Insert(Sesion.getConn, Nothing)
        Valor("INSERT INTO ayuda_renovacion_linea (ayuda_renovacion_id, ayuda_economica_id, importe) VALUES (@p0, @p1, 4000)", ren.id, ae.id)
    End Sub

    <Fact>
    Public Sub ArchivoDGRSellosDeLosPrestamosDelPeriodo()
        Prestamo(#3/15/2019#, "A-1001")
        Dim cls As New ClsExportar
        Dim pb As New ProgressBar
        cls.FillByDgrSellos(#3/1/2019#, #3/31/2019#, pb)
        Dim ruta = Path.Combine(Path.GetTempPath(), "dgr_" & Guid.NewGuid.ToString("N") & ".txt")
        Using d As New Dialogos(GuardarComo(ruta), DialogResult.OK)
            cls.generarArchivoDGRSellos(#4/10/2019#, pb)
            Assert.Contains("Son 1 registros", d.Mensajes.Single())
        End Using
        ' Importe: liquid 15500 plus the 500 costs; tax: 1% halved.
        Dim esperado = "30712345678EMPRESA DE PRUEBA S.A.20190315ART.15-23 1" & "00020123456" & "GOMEZ MARIA".PadRight(25) &
                       "0001600000" & "1" & "0000" & "Pagar?s y obligaciones".PadRight(50) & New String(" "c, 50) & "0000008000" & "000000" & "0000008000"
        Assert.Equal(esperado, File.ReadAllText(ruta))
        File.Delete(ruta)
    End Sub
End Class
