' Dialog for picking a fiscal controller and entering a lot number; it returns the edited
' fiscal_lote to the caller. The constructors seed the shared ClsFiscal with a lot or a
' controller. Load fills and preselects the combo. Selecting a controller proposes a new lot
' number. Accept runs both Validating handlers, writes the values into the lot and hands it back
' through Tag.
Option Compare Text
Imports modEntities
Imports modEntities.ClsEnumerados
Public Class FrmLoteFiscal

    Private cls As New ClsFiscal

    Public Sub New(Optional lote As fiscal_lote = Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If lote IsNot Nothing Then cls.FiscalLote = lote

    End Sub

    Public Sub New(clsVarSes As ClsVariablesSesion, Optional lote As fiscal_lote = Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ClsVariablesSesion.Instancia = clsVarSes
        If lote IsNot Nothing Then cls.FiscalLote = lote

    End Sub

    Public Sub New(unaFiscal As fiscal)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        cls.Fiscal = unaFiscal

    End Sub

    Private Sub FrmLoteFiscal_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Aplicamos el estilo
        modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        ' Nonzero when the third constructor supplied a controller; the combo is then locked to
        ' that controller.
        Dim root As Integer = cls.Fiscal.id
        With cbxFiscal

            .ValueMember = "id"
            .DisplayMember = "nombre"

            ' Offers only controllers that are not marked baja and that belong to the current
            ' session's branch.
            .DataSource = ClsEnumerados.Instancia.lst_Fiscal.Where(Function(f) Not f.baja And f.sucursal_id = modEntities.ClsVariablesSesion.Instancia.Sucursal.id).ToList

            If root > 0 Then
                .SelectedValue = root
                .Enabled = False
            End If

        End With

        'Traemos el lote
        With cls.FiscalLote

            ' New lot with no fixed controller: fall back to ClsFiscal's default controller.
            If .fiscal_id = 0 AndAlso root = 0 Then
                cbxFiscal.SelectedItem = ClsFiscal.FiscalPorDefecto()
            ElseIf .fiscal_id <> 0 Then
                cbxFiscal.SelectedValue = .fiscal_id
                ' Must follow the selection, since selecting fires SelectedIndexChanged, which
                ' overwrites the text with a freshly proposed number.
                txtNroLote.Text = .nro_lote
            End If

        End With

    End Sub

    Private Sub txtNroLote_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtNroLote.Validating

        ' Empty text becomes "0", so it fails the zero check below and is rejected.
        If Me.txtNroLote.TextLength = 0 Then Me.txtNroLote.Text = "0"

        If Not IsNumeric(Me.txtNroLote.Text) OrElse Me.txtNroLote.Text = 0 Then
            Me.ErrorProvider1.SetError(Me.txtNroLote, "Indique el número de lote")
            e.Cancel = True
        Else
            Me.ErrorProvider1.SetError(Me.txtNroLote, Nothing)
        End If

    End Sub

    Private Sub cbxFiscal_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxFiscal.Validating

        If Me.cbxFiscal.SelectedValue = 0 Then
            Me.ErrorProvider1.SetError(Me.cbxFiscal, "Indique la controladora fiscal")
            e.Cancel = True
        Else
            Me.ErrorProvider1.SetError(Me.cbxFiscal, Nothing)
        End If

    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click

        'Validamos
        If Me.ValidateChildren Then

            ' The Validating handlers have just guaranteed both values are nonzero numbers.
            cls.FiscalLote.nro_lote = CInt(Me.txtNroLote.Text)
            cls.FiscalLote.fiscal_id = CInt(Me.cbxFiscal.SelectedValue)
            ' Callers read the edited lot from Tag after an OK result.
            Me.Tag = cls.FiscalLote
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        End If

    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click

        ' Tag is left unset, so callers can only rely on it after OK.
        Me.Close()

    End Sub

    Private Sub cbxFiscal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxFiscal.SelectedIndexChanged

        If cbxFiscal.SelectedValue > 0 Then

            ' Only a real positive selection replaces the controller and asks ClsFiscal for the
            ' next lot number.
            cls.Fiscal = cbxFiscal.SelectedItem

            With cls.FiscalLote

                ' Numero de Lote
                Me.txtNroLote.Text = cls.NuevoNroLote()

            End With

        End If

    End Sub

End Class
