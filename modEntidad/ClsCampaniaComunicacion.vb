Imports modEntities
Imports modReportes

''' <summary>Mails to clients from the templates (salutacion_plantilla) of a category.</summary>
Public Class ClsCampaniaComunicacion

    ''' <summary>
    ''' Sends the client the active template whose category's TIPO is tipo, with the reports
    ''' attached as PDF. The mail server is not part of this module: each message is written to a
    ''' folder of its own (mensaje.txt and the PDFs) under parameter CARPETA CORREO SALIENTE.
    ''' enviado tells whether the message went out.
    ''' </summary>
    Public Shared Sub EnviarPlantilla(cliente_id As Integer, tipo As String, reportes As List(Of Telerik.Reporting.Report), Optional ByRef enviado As Boolean = False)
        enviado = False
        Dim plantilla = ClsEnumerados.Instancia.lstSalutacionPlantillaActiva.Find(Function(x) x.Salutacion_categoria.vTipoAdic.ToUpper = tipo.ToUpper)
        If plantilla Is Nothing Then
            MessageBox.Show("No hay una plantilla de correo activa para " & tipo & ".", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Dim ent = entidad.FillById(cliente_id, ClsMain.Conexion())
        Dim email = If(ent Is Nothing, "", CStr(If(ent.getAdicional("EMAIL"), "")))
        If email = "" Then
            MessageBox.Show("El cliente no tiene dirección de correo.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Dim carpeta As String = parametro.GetValor("CARPETA CORREO SALIENTE", IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "CorreoSaliente"),
                                                   "Carpeta donde se dejan los correos enviados a clientes")
        Dim destino = IO.Path.Combine(carpeta, ClsMain.FechaHora.ToString("yyyyMMdd_HHmmss_fff") & "_" & tipo & "_" & cliente_id)
        IO.Directory.CreateDirectory(destino)
        Dim cuerpo = If(plantilla.cuerpo, "").Replace("{CLIENTE}", ent.ApeyNom)
        IO.File.WriteAllText(IO.Path.Combine(destino, "mensaje.txt"),
                             "Para: " & email & vbCrLf & "Asunto: " & plantilla.asunto & vbCrLf & vbCrLf & cuerpo & vbCrLf)
        For Each r In If(reportes, New List(Of Telerik.Reporting.Report))
            IO.File.WriteAllBytes(IO.Path.Combine(destino, r.Name & ".pdf"), ClsReportes.ReporteToPDFBytes(r, r.Name & ".pdf", False))
        Next
        enviado = True
    End Sub
End Class
