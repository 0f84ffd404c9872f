''' <summary>
''' The base form of the screens that edit an entidad (a person or company record): the entity's
''' controls on the left, which ClsEntidades.CargarEntidad/SetEntidad fill and read by name, and
''' Guardar/Cancelar, whose clicks the subclass handles.
''' </summary>
Public Class FrmEntidad
    Inherits Form

    ''' <summary>
    ''' Public WithEvents, so a subclass can handle the controls' events and other code can reach
    ''' them directly or by the Name each one is given.
    ''' </summary>
    Public WithEvents gbxEntidad As GroupBox
    Public WithEvents txtApellido As TextBox
    Public WithEvents txtNombre As TextBox
    Public WithEvents txtNroDocumento As TextBox
    Public WithEvents txtTelefono As TextBox
    Public WithEvents BtnGuardar As Button
    Public WithEvents BtnCancelar As Button

    Public Sub New()
        ' Layout is suspended while the controls are built. ResumeLayout(False) then resumes it
        ' without forcing a layout pass.
        SuspendLayout()
        Font = New Font("Verdana", 8.25!)
        ClientSize = New Size(784, 562)
        StartPosition = FormStartPosition.CenterParent

        ' Must exist before Campo runs, because Campo adds each label and box to it.
        gbxEntidad = New GroupBox With {.Text = "Datos", .Location = New Point(12, 8), .Size = New Size(410, 150)}
        txtApellido = Campo("txtApellido", "Razón social / Apellido:", 0)
        txtNombre = Campo("txtNombre", "Nombre:", 1)
        txtNroDocumento = Campo("txtNroDocumento", "CUIT / Documento:", 2)
        txtTelefono = Campo("txtTelefono", "Teléfono:", 3)

        ' Placed from the ClientSize set above: 784 - 196 = 588 and 562 - 39 = 523 for Guardar,
        ' and x = 684 for Cancelar. Anchored bottom-right, so both buttons follow the corner when
        ' the form is resized.
        BtnGuardar = New Button With {.Name = "BtnGuardar", .Text = "Guardar", .Size = New Size(88, 27),
                                      .Location = New Point(ClientSize.Width - 196, ClientSize.Height - 39),
                                      .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        ' CausesValidation False lets Cancelar be clicked without first raising validation on the
        ' focused box.
        BtnCancelar = New Button With {.Name = "BtnCancelar", .Text = "Cancelar", .Size = New Size(88, 27),
                                       .Location = New Point(ClientSize.Width - 100, ClientSize.Height - 39),
                                       .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right, .CausesValidation = False}
        Controls.Add(gbxEntidad)
        Controls.Add(BtnGuardar)
        Controls.Add(BtnCancelar)
        ' Enter triggers Guardar; no CancelButton is set, so Escape does nothing here.
        AcceptButton = BtnGuardar
        ResumeLayout(False)
    End Sub

    Private Function Campo(nombre As String, etiqueta As String, fila As Integer) As TextBox
        ' Rows are 30 pixels apart from y = 24, so row 3 (txtTelefono) sits at y = 114. The label
        ' is placed 3 pixels lower to line up with the box's text.
        Dim y = 24 + fila * 30
        gbxEntidad.Controls.Add(New Label With {.Text = etiqueta, .AutoSize = True, .Location = New Point(10, y + 3)})
        Dim txt As New TextBox With {.Name = nombre, .Location = New Point(170, y), .Size = New Size(228, 21)}
        gbxEntidad.Controls.Add(txt)
        Return txt
    End Function
End Class
