' Shows a picker of vales loaded by ClsPagoVale, filters them by receipt number as the user types,
' and returns the selected rows. The constructor sets the session instance, passes lstBlackVales
' to ClsPagoVale and stores the flag for hiding amounts; Load then fills the grid, and accepting
' hands back the chosen pago_vale items through Tag with DialogResult OK.
Imports modEntities
Imports modEstilos
Imports modFunciones.FuncUtiles

Public Class DlgPagoVale
    Private Cls As New ClsPagoVale
    Private bloqTotales As Boolean = False

    Public Sub New(ClsVarSes As ClsVariablesSesion, Optional ByVal lstBlackVales As List(Of pago_vale) = Nothing, Optional ByVal bloquearTotales As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ClsVariablesSesion.Instancia = ClsVarSes
        Cls.lstPagoValeBlack = lstBlackVales

        bloqTotales = bloquearTotales
    End Sub

    Private Sub DlgPagoVale_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)


        dgvVales.AutoGenerateColumns = False
        ' When CajaValida(True) fails, loading and the first filter are skipped, so the grid stays
        ' empty.
        If Not ClsVariablesSesion.Instancia.Usuario.CajaValida(True) Then
            Exit Sub
        End If

        If bloqTotales Then
            colImporteCuota.Visible = False
            ColImporte.Visible = False
        Else
            colImporteCuota.Visible = True
            ColImporte.Visible = True
        End If


        Cls.CargarValesDisponibles()

        ' Runs the filter once with the current text so the full loaded list appears before any
        ' typing.
        txtBuscar_TextChanged(Nothing, Nothing)

    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        ' Each keystroke binds a new filtered list, which drops the current row selection.
        dgvVales.DataSource = Cls.lstPagoVale.Where(Function(p) ContienePalabras(p.vNroComprobante, txtBuscar.Text)).ToList
    End Sub

    Private Sub dgvVales_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVales.CellDoubleClick
        btnAceptar_Click(Nothing, Nothing)
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Dim lst As New List(Of pago_vale)
        For Each r As DataGridViewRow In dgvVales.SelectedRows
            lst.Add(CType(r.DataBoundItem, pago_vale))
        Next
        ' Callers read the selection from Tag; it is an empty list when no row is selected.
        Me.Tag = lst

        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    
End Class
