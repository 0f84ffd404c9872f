Imports System.IO

''' <summary>Small helpers shared by the screens.</summary>
Public Module FuncUtiles
    ''' <summary>True when every word of buscado stands in texto, case ignored.</summary>
    Public Function ContienePalabras(texto As String, buscado As String) As Boolean
        Dim t = If(texto, "").ToUpper()
        Return If(buscado, "").ToUpper().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries).All(Function(p) t.Contains(p))
    End Function

    ''' <summary>The icon stored as bytes (an .ico or an image), or Nothing.</summary>
    Public Function Bytes2Icon(bytes As Byte()) As Icon
        If bytes Is Nothing OrElse bytes.Length = 0 Then Return Nothing
        Using ms As New MemoryStream(bytes)
            Try
                Return New Icon(ms)
            Catch ex As ArgumentException
                ms.Position = 0
                Using bmp As New Bitmap(ms)
                    Return Icon.FromHandle(bmp.GetHicon())
                End Using
            End Try
        End Using
    End Function

    ''' <summary>
    ''' A key filter for number boxes: digits, control keys and, unless soloEnteros, one decimal
    ''' separator ("." or ",", given as the culture's) with at most that many decimals. A rejected key
    ''' comes back as Nothing (also through c, for callers that ignore the result).
    ''' </summary>
    Public Function contDecimal(sender As Object, ByRef c As Char, Optional soloEnteros As Boolean = False, Optional decimales As Integer = 2) As Char
        If Char.IsControl(c) Then Return c
        Dim txt = TryCast(sender, TextBoxBase)
        Dim texto As String = If(txt Is Nothing, "", txt.Text)
        Dim inicio As Integer = If(txt Is Nothing, texto.Length, txt.SelectionStart)
        Dim largo As Integer = If(txt Is Nothing, 0, txt.SelectionLength)
        Dim resto = texto.Remove(inicio, largo)
        Dim sep = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        If c = "."c OrElse c = ","c Then
            If soloEnteros OrElse decimales <= 0 OrElse resto.Contains(sep) Then
                c = Nothing
            Else
                c = sep(0)
            End If
        ElseIf Char.IsDigit(c) Then
            Dim pos = resto.IndexOf(sep)
            If pos >= 0 AndAlso inicio > pos AndAlso resto.Length - pos - 1 >= decimales Then c = Nothing
        Else
            c = Nothing
        End If
        Return c
    End Function

    ''' <summary>The value as text filled with relleno up to largo characters, on the left or on the right.</summary>
    Public Function CerosAIzq(valor As Object, Optional largo As Integer = 8, Optional relleno As Object = "0", Optional izquierda As Boolean = True) As String
        Dim texto = If(valor Is Nothing, "", valor.ToString())
        Dim car = If(relleno Is Nothing OrElse relleno.ToString() = "", " "c, relleno.ToString()(0))
        Return If(izquierda, texto.PadLeft(largo, car), texto.PadRight(largo, car))
    End Function

    Public Function getPrimerDiaDelMes(fecha As Date) As Date
        Return New Date(fecha.Year, fecha.Month, 1)
    End Function

    Public Function getUltimoDiaDelMes(fecha As Date) As Date
        Return New Date(fecha.Year, fecha.Month, Date.DaysInMonth(fecha.Year, fecha.Month))
    End Function

    ''' <summary>Widens the combo's drop-down list to its longest item.</summary>
    Public Sub cbxAjustaAncho(cbx As ComboBox)
        Dim ancho = cbx.Width
        Using g = cbx.CreateGraphics()
            For Each item In cbx.Items
                ancho = Math.Max(ancho, CInt(g.MeasureString(cbx.GetItemText(item), cbx.Font).Width) + SystemInformation.VerticalScrollBarWidth)
            Next
        End Using
        cbx.DropDownWidth = ancho
    End Sub

    ''' <summary>contDecimal that, when signo, also lets a leading "-" in.</summary>
    Public Function contDecimalSigno(sender As Object, ByRef c As Char, signo As Boolean, Optional soloEnteros As Boolean = False, Optional decimales As Integer = 2) As Char
        If c = "-"c Then
            Dim txt = TryCast(sender, TextBoxBase)
            Dim inicio As Integer = If(txt Is Nothing, 0, txt.SelectionStart)
            Dim resto = If(txt Is Nothing, "", txt.Text.Remove(inicio, txt.SelectionLength))
            If Not signo OrElse inicio <> 0 OrElse resto.Contains("-") Then c = Nothing
            Return c
        End If
        Return contDecimal(sender, c, soloEnteros, decimales)
    End Function

    ''' <summary>
    ''' Writes the grid's visible rows and columns, as shown, to a .csv file (";" separated, UTF-8)
    ''' that the user names, for Excel to open.
    ''' </summary>
    Public Sub DataGridView2Excel(dgv As DataGridView)
        Using dlg As New SaveFileDialog With {.Filter = "Archivo CSV (*.csv)|*.csv", .DefaultExt = "csv", .AddExtension = True,
                                              .FileName = If(dgv.FindForm() Is Nothing, dgv.Name, dgv.FindForm().Text) & ".csv"}
            If dlg.ShowDialog() <> DialogResult.OK Then Return
            Dim columnas = dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible AndAlso Not TypeOf c Is DataGridViewImageColumn).
                           OrderBy(Function(c) c.DisplayIndex).ToList()
            Dim campo = Function(v As Object) As String
                            Dim t = If(v Is Nothing, "", v.ToString())
                            If t.IndexOfAny(New Char() {";"c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then t = """" & t.Replace("""", """""") & """"
                            Return t
                        End Function
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine(String.Join(";", columnas.Select(Function(c) campo(c.HeaderText))))
            For Each fila As DataGridViewRow In dgv.Rows
                If fila.IsNewRow OrElse Not fila.Visible Then Continue For
                sb.AppendLine(String.Join(";", columnas.Select(Function(c) campo(fila.Cells(c.Index).FormattedValue))))
            Next
            File.WriteAllText(dlg.FileName, sb.ToString(), New System.Text.UTF8Encoding(True))
        End Using
    End Sub

    ''' <summary>A small window with a progress bar and a label; the caller shows it and moves the bar.</summary>
    Public Function FormularioProgreso(pb As ProgressBar, la As Label) As Form
        Dim frm As New Form With {.Text = "Procesando...", .FormBorderStyle = FormBorderStyle.FixedDialog, .ControlBox = False,
                                  .StartPosition = FormStartPosition.CenterScreen, .ClientSize = New Size(360, 70), .ShowInTaskbar = False}
        la.SetBounds(10, 8, 340, 20)
        pb.SetBounds(10, 34, 340, 22)
        frm.Controls.Add(la)
        frm.Controls.Add(pb)
        Return frm
    End Function
    ''' <summary>An invoice due date as the setting asks (a .NET date format; empty gives dd/MM/yyyy).</summary>
    Public Function FormatoStringFechaVtoFactura(fecha As Date, formato As String) As String
        Return "Vto. " & fecha.ToString(If(String.IsNullOrWhiteSpace(formato), "dd/MM/yyyy", formato))
    End Function

    ''' <summary>The first instant of the day.</summary>
    Public Function FechaHoraDesdeInicio(fecha As Date) As Date
        Return fecha.Date
    End Function

    ''' <summary>The last second of the day.</summary>
    Public Function FechaHoraHastaFin(fecha As Date) As Date
        Return fecha.Date.AddDays(1).AddSeconds(-1)
    End Function

    ''' <summary>Shows a "please wait" window while a long task runs; close it with CerrarBarraDeProgreso.</summary>
    Public Function CargarBarraDeProgreso() As Form
        Dim frm = FormularioProgreso(New ProgressBar With {.Style = ProgressBarStyle.Marquee}, New Label With {.Text = "Aguarde por favor..."})
        frm.Show()
        frm.Refresh()
        Return frm
    End Function

    Public Sub CerrarBarraDeProgreso(frm As Form)
        If frm IsNot Nothing AndAlso Not frm.IsDisposed Then frm.Close()
    End Sub

    ''' <summary>Writes the PDF to the folder (created if missing) and, with abrir, opens it.</summary>
    Public Sub DescargarPDF(bytes As Byte(), carpeta As String, abrir As Boolean, nombre As String)
        Directory.CreateDirectory(carpeta)
        Dim ruta = Path.Combine(carpeta, nombre)
        File.WriteAllBytes(ruta, bytes)
        If abrir Then Process.Start(ruta)
    End Sub

    ''' <summary>A receipt number as "NNNN-NNNNNNNN": 4 digits, a dash and 8 digits.</summary>
    Public Function ReciboNroValido(nro As String) As Boolean
        Return nro IsNot Nothing AndAlso Text.RegularExpressions.Regex.IsMatch(nro.Trim, "^\d{4}-\d{8}$")
    End Function
End Module
