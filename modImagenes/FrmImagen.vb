Imports modEntities

''' <summary>
''' Shows a list of photos: an image is drawn; another file (a PDF) shows its name and size and
''' can be saved. The first foto given is selected first.
''' </summary>
Public Class FrmImagen
    Inherits Form

    ''' <summary>
    ''' The order of adding these four controls to Controls below decides the docking layout, so
    ''' keep it when adding controls.
    ''' </summary>
    Friend WithEvents lstArchivos As New ListBox With {.Dock = DockStyle.Left, .Width = 220, .Name = "lstArchivos"}
    Friend WithEvents picImagen As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom, .Name = "picImagen"}
    Friend WithEvents lblDetalle As New Label With {.Dock = DockStyle.Top, .Height = 40, .Name = "lblDetalle"}
    Friend WithEvents btnGuardar As New Button With {.Dock = DockStyle.Bottom, .Text = "Guardar como...", .Name = "btnGuardar"}

    ''' <summary>
    ''' Kept in the order the list box items are added, so a selected index of lstArchivos is also
    ''' the index of its foto here.
    ''' </summary>
    Private ReadOnly fotos As List(Of foto)
    Private ReadOnly soloLectura As Boolean

    Public Sub New(lst As List(Of foto), seleccionada As foto, soloLectura As Boolean, permitirGuardar As Boolean)
        fotos = If(lst, New List(Of foto))
        Me.soloLectura = soloLectura
        Name = "FrmImagen"
        Text = "Imágenes"
        Size = New Size(800, 600)
        StartPosition = FormStartPosition.CenterScreen
        ' Lets Esc reach FrmImagen_KeyDown even while the list or the button holds the focus.
        KeyPreview = True
        btnGuardar.Visible = permitirGuardar
        ' Adding order sets docking: lstArchivos, added last, takes the left edge first, then the
        ' button and label take bottom and top, and the picture fills what remains.
        Controls.Add(picImagen)
        Controls.Add(lblDetalle)
        Controls.Add(btnGuardar)
        Controls.Add(lstArchivos)
        For Each f In fotos
            lstArchivos.Items.Add(Nombre(f))
        Next
        ' IndexOf gives -1 when seleccionada is Nothing or not listed, and Math.Max turns that
        ' into the first item; setting the index raises SelectedIndexChanged, which shows it.
        If fotos.Count > 0 Then lstArchivos.SelectedIndex = Math.Max(0, fotos.IndexOf(seleccionada))
    End Sub

    Private Shared Function Nombre(f As foto) As String
        ' When getAdicional gives no NOMBRE, the fallback applies: a foto with id 12 is listed as
        ' "Foto 12".
        Return If(CStr(f.getAdicional("NOMBRE")), "Foto " & f.id)
    End Function

    Private Shared Function Bytes(f As foto) As Byte()
        ' foto is used only when it holds more than one byte; an empty or one-byte array falls
        ' through to fotoReal, which may itself be Nothing.
        If f.foto IsNot Nothing AndAlso f.foto.Length > 1 Then Return f.foto
        Return f.fotoReal
    End Function

    Private Sub lstArchivos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstArchivos.SelectedIndexChanged
        picImagen.Image = Nothing
        If lstArchivos.SelectedIndex < 0 Then Return
        Dim f = fotos(lstArchivos.SelectedIndex)
        Dim b = Bytes(f)
        lblDetalle.Text = Nombre(f) & "   (" & If(b Is Nothing, 0, b.Length) & " bytes)"
        If b Is Nothing Then Return
        Try
            ' Bytes that are not an image, such as a PDF, raise ArgumentException and stay listed
            ' with name and size only.
            picImagen.Image = Image.FromStream(New IO.MemoryStream(b))
        Catch ex As ArgumentException
            lblDetalle.Text &= "   Documento: use Guardar como... para abrirlo."
        End Try
    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        If lstArchivos.SelectedIndex < 0 Then Return
        Dim f = fotos(lstArchivos.SelectedIndex)
        Using dlg As New SaveFileDialog With {.FileName = Nombre(f)}
            ' With no bytes an empty file is written.
            If dlg.ShowDialog() = DialogResult.OK Then IO.File.WriteAllBytes(dlg.FileName, If(Bytes(f), New Byte() {}))
        End Using
    End Sub

    Private Sub FrmImagen_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub
End Class
