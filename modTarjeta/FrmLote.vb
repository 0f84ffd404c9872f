Imports modEntities
Imports modEstilos
Imports modFunciones

''' <summary>
''' Opens a new lot of card coupons on a posnet of the branch: the number is suggested (one past the
''' posnet's last) and must not exist yet. OK saves the lot and returns it in Tag.
''' </summary>
Public Class FrmLote
    Inherits Form

    ''' <summary>
    ''' DropDownList allows only posnets from the bound list to be chosen.
    ''' </summary>
    Friend WithEvents cbxPosnet As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 220}
    Friend WithEvents txtNroLote As New TextBox With {.Width = 100, .TextAlign = HorizontalAlignment.Right}
    Friend WithEvents btnAceptar As New Button With {.Text = "Aceptar"}
    ''' <summary>
    ''' CausesValidation False and DialogResult Cancel let Cancelar close the dialog with nothing
    ''' saved.
    ''' </summary>
    Friend WithEvents btnCancelar As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel, .CausesValidation = False}
    Friend erpError As New ErrorProvider With {.BlinkStyle = ErrorBlinkStyle.NeverBlink}

    Public Sub New(sesion As ClsVariablesSesion, unPosnet As posnet)
        If sesion IsNot Nothing Then ClsVariablesSesion.Instancia = sesion
        Text = "Nuevo Lote"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(360, 120)
        Dim tabla As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(10)}
        tabla.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 90))
        tabla.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        tabla.Controls.Add(New Label With {.Text = "Posnet:", .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, 0)
        tabla.Controls.Add(cbxPosnet, 1, 0)
        tabla.Controls.Add(New Label With {.Text = "Nro Lote:", .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, 1)
        tabla.Controls.Add(txtNroLote, 1, 1)
        Dim botones As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
        botones.Controls.AddRange(New Control() {btnCancelar, btnAceptar})
        Controls.Add(tabla)
        Controls.Add(botones)
        AcceptButton = btnAceptar
        CancelButton = btnCancelar

        With cbxPosnet
            .DisplayMember = "v_Nro_Descripcion"
            .ValueMember = "id"
            ' DisplayMember and ValueMember are set before DataSource so the binding uses them. A
            ' posnet passed in with an id above 0 is then preselected by id; otherwise the
            ' binding's first item stays selected.
            .DataSource = ClsEnumerados.Instancia.lst_PosnetSucursal
            If unPosnet IsNot Nothing AndAlso unPosnet.id > 0 Then .SelectedValue = unPosnet.id
        End With
        ' SelectionChangeCommitted fires only on a user choice, so the number for the preselected
        ' posnet is suggested here.
        SugerirNro()
    End Sub

    Private Sub FrmLote_Load(sender As Object, e As EventArgs) Handles Me.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
    End Sub

    Private ReadOnly Property PosnetElegido As posnet
        Get
            ' With no selection, a new posnet is returned instead of Nothing, so callers never get
            ' Nothing. btnAceptar_Click rejects any posnet whose id is 0.
            Return If(CType(cbxPosnet.SelectedItem, posnet), New posnet)
        End Get
    End Property

    Private Sub SugerirNro()
        Dim lotes = PosnetElegido.lst_Lote
        ' The suggestion is one past the highest lot number, not the count: lots 3, 5 and 7 give
        ' 8, and no lots give 1, so gaps are never filled.
        txtNroLote.Text = CStr(If(lotes.Count = 0, 1, lotes.Max(Function(l) l.nro_lote) + 1))
    End Sub

    Private Sub cbxPosnet_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cbxPosnet.SelectionChangeCommitted
        SugerirNro()
    End Sub

    Private Sub txtNroLote_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNroLote.KeyPress
        e.KeyChar = contDecimal(sender, e.KeyChar, True, 0)
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' The checks stop at the first failure, so only one error shows at a time. Clear removes
        ' any error left by an earlier click.
        erpError.Clear()
        If PosnetElegido.id = 0 Then
            erpError.SetError(cbxPosnet, "Indique el posnet")
            Return
        End If
        If Not IsNumeric(txtNroLote.Text) OrElse CInt(txtNroLote.Text) <= 0 Then
            erpError.SetError(txtNroLote, "Indique el nro de lote")
            Return
        End If
        ' The number, even when typed by hand, must not already exist among the posnet's lots.
        If PosnetElegido.ExisteNroLote(CInt(txtNroLote.Text)) Then
            erpError.SetError(txtNroLote, "Ya existe ese lote en el posnet")
            Return
        End If
        Dim nuevo As New lote With {.nro_lote = CInt(txtNroLote.Text), .posnet_id = PosnetElegido.id,
                                    .usuario_id = ClsVariablesSesion.Instancia.Usuario.id, .Posnet = PosnetElegido}
        ' Unlike FrmCheque, this form stores the lot itself before the dialog closes.
        nuevo.Insert(nuevo.getConn, nuevo.gettrn)
        ' SugerirNro read lst_Lote before the insert, so the list is reset to Nothing rather than
        ' kept without the new lot.
        PosnetElegido.lst_Lote = Nothing
        Tag = nuevo
        DialogResult = DialogResult.OK
    End Sub
End Class
