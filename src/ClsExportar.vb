' Builds the DGR Sellos text export from economic-aid records. FillByDgrSellos loads the
' ayuda_economica rows for a date range, batch-loads their clients, renewals, renewal lines and
' ayuda_cancela_ter rows, and joins them in memory. It then turns each aid into one ClaseRenta
' with an amount and a tax. generarArchivoDGRSellos writes those ClaseRenta records as one
' fixed-layout ASCII line each, so it must run after FillByDgrSellos. Both methods reset the
' passed ProgressBar to their record count and advance it once per record.
Imports modEntities

Public Class ClsExportar
    Inherits ClsMain

    Private _lstDatosRenta As List(Of ClaseRenta)
    ''' <summary>
    ''' Lazily created, so assigning Nothing and then reading it yields a fresh empty list.
    ''' </summary>
    Public Property lstDatosRenta() As List(Of ClaseRenta)
        Get
            If _lstDatosRenta Is Nothing Then _lstDatosRenta = New List(Of ClaseRenta)
            Return _lstDatosRenta
        End Get
        Set(ByVal value As List(Of ClaseRenta))
            _lstDatosRenta = value
        End Set
    End Property

    Private _lstAyudaeconomica As List(Of ayuda_economica)
    Public Property lstAyudaeconomica() As List(Of ayuda_economica)
        Get
            If _lstAyudaeconomica Is Nothing Then _lstAyudaeconomica = New List(Of ayuda_economica)
            Return _lstAyudaeconomica
        End Get
        Set(ByVal value As List(Of ayuda_economica))
            _lstAyudaeconomica = value
        End Set
    End Property

    Private _libroDiario As Object
    Public Property libroDiario() As libro_diario
        Get
            If _libroDiario Is Nothing Then _libroDiario = New libro_diario
            Return _libroDiario
        End Get
        Set(ByVal value As libro_diario)
            _libroDiario = value
        End Set
    End Property

    Private _claseRenta As Object
    ''' <summary>
    ''' FillByDgrSellos sets this to Nothing before each record, so the getter hands out a new
    ''' ClaseRenta every time.
    ''' </summary>
    Public Property claseRenta() As ClaseRenta
        Get
            If _claseRenta Is Nothing Then _claseRenta = New ClaseRenta
            Return _claseRenta
        End Get
        Set(ByVal value As ClaseRenta)
            _claseRenta = value
        End Set
    End Property

    Public Sub FillByDgrSellos(ByVal Desde As Date, ByVal Hasta As Date, ByVal Progres As ProgressBar)
        ' Clears any earlier result through the lazy getter before reloading.
        Me.lstDatosRenta = Nothing
        Me.lstAyudaeconomica = ayuda_economica.FillListByFilter(Me.getConn, Desde, Hasta, Nothing, Nothing, 0, False, False)

        Dim lst_cliente As New List(Of cliente)
        Dim lst_ayuda_renovacion As New List(Of ayuda_renovacion)
        Dim lst_ayuda_renovacion_linea As New List(Of ayuda_renovacion_linea)
        Dim lstAyudaCancelaTer As New List(Of ayuda_cancela_ter)

        ' Each related table is queried once for a distinct set of ids, and the loop below matches
        ' rows in memory instead of querying per aid.
        Dim lst_entidadId As List(Of Integer) = (From l In Me.lstAyudaeconomica Select l.entidad_id).Distinct.ToList
        lst_cliente = cliente.FillListByClienteIds(lst_entidadId, Me.getConn)

        Dim lst_AyudaId As List(Of Integer) = (From l In Me.lstAyudaeconomica Select l.id).Distinct.ToList
        lst_ayuda_renovacion = ayuda_renovacion.FillListByAyudaIds(lst_AyudaId, Me.getConn)

        ' Renewal lines are fetched by the ayuda_economica_id values of the renewals found, so
        ' aids without a renewal load no lines.
        Dim lst_AyudaRenovacionId As List(Of Integer) = (From l In lst_ayuda_renovacion Select l.ayuda_economica_id).Distinct.ToList
        lst_ayuda_renovacion_linea = ayuda_renovacion_linea.FillListByAyudaIds(lst_AyudaRenovacionId, Me.getConn)

        Dim lst_AyudaEconomicaId As List(Of Integer) = (From l In Me.lstAyudaeconomica Select l.id).Distinct.ToList
        lstAyudaCancelaTer = ayuda_cancela_ter.FillListByAyudaIds(lst_AyudaEconomicaId, Me.getConn)

        Progres.Minimum = 0
        Progres.Maximum = Me.lstAyudaeconomica.Count
        Progres.Value = 0

        For Each item In Me.lstAyudaeconomica
            ' Takes the first client whose entidad_id matches, or Nothing when none does.
            item.Cliente = lst_cliente.Find(Function(x) x.entidad_id = item.entidad_id)

            Dim ayud_Renov As ayuda_renovacion = lst_ayuda_renovacion.Find(Function(x) x.ayuda_economica_id = item.id)
            If ayud_Renov IsNot Nothing Then
                item.Ayuda_renovacion = ayud_Renov
                item.Ayuda_renovacion.lst_AyudaRenovacionLinea = lst_ayuda_renovacion_linea.FindAll(Function(x) x.ayuda_economica_id = item.id)
            Else
                ' Aids without a renewal get an empty renewal with an empty line list, so later
                ' code can read Ayuda_renovacion without a null check.
                item.Ayuda_renovacion = New ayuda_renovacion
                item.Ayuda_renovacion.lst_AyudaRenovacionLinea = New List(Of ayuda_renovacion_linea)
            End If

            Dim ayudaCancelaTer As List(Of ayuda_cancela_ter) = lstAyudaCancelaTer.FindAll(Function(x) x.ayuda_economica_id = item.id)
            If ayudaCancelaTer IsNot Nothing Then
                item.lstAyudaCancelaTer = ayudaCancelaTer
            Else
                item.lstAyudaCancelaTer = New List(Of ayuda_cancela_ter)
            End If
        Next

        Me.lstDatosRenta = Nothing

        For Each item As ayuda_economica In Me.lstAyudaeconomica
            ' Without this reset, the same ClaseRenta object would be added repeatedly and every
            ' list entry would hold the last aid's values.
            Me.claseRenta = Nothing
            With Me.claseRenta
                .Nro = item.nro_ayuda_economica
                .Fecha = item.fecha
                .Nya = item.Cliente.ApeyNom
                .tipodoc = 1
                ' The client is cast to its entidad base type to read nro_documento.
                .documento = CType(item.Cliente, modEntities.entidad).nro_documento
                .Importe = item.v_Liquido + item.gasto
                .Alicuota = 1
                ' Worked example: with v_Liquido 900 and gasto 100, Importe is 1000 and the rate
                ' gives 1000 * 1 / 100 = 10. The next line rounds that to 2 decimals and halves
                ' it, giving an impuesto of 5.
                .impuesto = (.Importe * .Alicuota) / 100
                .impuesto = Math.Round(.impuesto, 2, MidpointRounding.AwayFromZero) * 0.5
                Me.lstDatosRenta.Add(Me.claseRenta)
            End With
            Progres.Value += 1
        Next
    End Sub

    Public Sub generarArchivoDGRSellos(ByVal Vencimiento As Date, ByVal Progres As ProgressBar)
        Try
            Dim sfd As New SaveFileDialog
            Dim renglon As String
            Dim Total As Decimal = 0
            Dim cantreg As Integer = 0
            With sfd
                .CheckPathExists = True
                .AddExtension = True
                .ValidateNames = True
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                .Title = "Archivo DGR Rentas"
                .Filter = "Archivos soportados|*.txt;*.txt;"
                ' The name is "RetSellV", then the company cuit, then "00" through CerosAIzq, then
                ' the due year and the due month through CerosAIzq.
                .FileName = "RetSellV" & modEntities.ClsVariablesSesion.Instancia.Empresa.cuit & modFunciones.FuncUtiles.CerosAIzq("00", 2, "0", True) & Vencimiento.Year.ToString & modFunciones.FuncUtiles.CerosAIzq(Vencimiento.Month, 2, "0", True).ToString
                If .ShowDialog = DialogResult.OK Then
                    ' Truncates or creates the chosen file as empty, because each record below is
                    ' appended to it.
                    My.Computer.FileSystem.WriteAllText(.FileName, "", False, System.Text.Encoding.ASCII)

                    Progres.Minimum = 0
                    Progres.Maximum = Me.lstDatosRenta.Count
                    Progres.Value = 0

                    For Each item As ClaseRenta In Me.lstDatosRenta
                        Progres.Value += 1
                        ' Each line starts with the cuit without hyphens, followed by the
                        ' upper-cased company name.
                        renglon = modEntities.ClsVariablesSesion.Instancia.Empresa.cuit.Replace("-", "")
                        renglon += modEntities.ClsVariablesSesion.Instancia.Empresa.razonsocial.ToUpper '(a)
                        renglon += item.Fecha.Year & modFunciones.FuncUtiles.CerosAIzq(item.Fecha.Month, 2, "0", True) & modFunciones.FuncUtiles.CerosAIzq(item.Fecha.Day, 2, "0", True) '(b)
                        renglon += "ART.15-23 " '(c)
                        renglon += "1" '(d)
                        renglon += modFunciones.FuncUtiles.CerosAIzq(item.documento, 11, "0", True) '(e)
                        ' Names longer than 24 characters are cut to 24 before being padded to 25
                        ' with spaces.
                        If item.Nya.Length > 24 Then
                            renglon += modFunciones.FuncUtiles.CerosAIzq(item.Nya.Substring(0, 24), 25, " ", False) '(f)
                        Else
                            renglon += modFunciones.FuncUtiles.CerosAIzq(item.Nya, 25, " ", False) '(f)
                        End If
                        ' Importe goes in cents with decimals dropped; for example, 1000.00
                        ' becomes 100000 in a 10-wide field.
                        renglon += modFunciones.FuncUtiles.CerosAIzq(Math.Truncate(item.Importe * 100), 10, "0", True) '(g)
                        renglon += "1" '(h)
                        renglon += modFunciones.FuncUtiles.CerosAIzq(String.Empty, 4, "0", True) '(i)
                        renglon += modFunciones.FuncUtiles.CerosAIzq("Pagarés y obligaciones", 50, " ", False) '(j)
                        renglon += modFunciones.FuncUtiles.CerosAIzq(String.Empty, 50, " ", False) '(k)
                        ' The tax also goes in cents, rounded half away from zero; for example, 5
                        ' becomes 500. Field (n) repeats the same value.
                        renglon += modFunciones.FuncUtiles.CerosAIzq(Math.Round(item.impuesto * 100, 0, MidpointRounding.AwayFromZero), 10, "0", True) '(l)
                        renglon += modFunciones.FuncUtiles.CerosAIzq(Math.Truncate(0), 6, 0, True) '(m)
                        renglon += modFunciones.FuncUtiles.CerosAIzq(Math.Round((item.impuesto * 100) + 0, 0, MidpointRounding.AwayFromZero), 10, "0", True) '(n)

                        ' Progres.Value was already incremented for this record, so only the last
                        ' record equals Maximum and gets no trailing newline.
                        If Progres.Value < Progres.Maximum Then renglon += Environment.NewLine

                        ' Each record is appended separately, so an exception partway through
                        ' leaves the earlier lines in the file.
                        My.Computer.FileSystem.WriteAllText(.FileName, renglon, True, System.Text.Encoding.ASCII)
                        Total += item.impuesto
                    Next

                    ' The progress value serves as the record count. Total is the sum of impuesto,
                    ' shown with the current culture's currency format.
                    MessageBox.Show("Son " & Progres.Value & " registros" + vbNewLine + "Importe total: " & String.Format("{0:c}", Total), "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End With
        Catch ex As Exception
            ' Any failure, including while writing the file, is reported only as a message box.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
