Imports System.ComponentModel
Imports modEntities
Imports modEstilos

''' <summary>
''' Builds an adjustment of a process's journal entry: lines on the accounts of the entry (listed
''' with no amounts) or on others added with DlgCuenta, balanced in each currency. OK leaves in Tag
''' a new, unsaved proceso (id 0) whose proceso_id is the adjusted process and whose lst_libro_diario
''' holds the lines with an amount. A previous adjustment given is shown to be modified; soloConsulta
''' only shows it.
''' </summary>
Public Class FrmAjusteAsiento
    Inherits Form

    ''' <summary>
    ''' This grid is a read-only view of the adjusted entry. It is not WithEvents because no handler
    ''' reads it.
    ''' </summary>
    Friend dgvOriginal As New DataGridView With {.Name = "dgvOriginal", .Dock = DockStyle.Top, .Height = 130, .ReadOnly = True,
        .AllowUserToAddRows = False, .AutoGenerateColumns = False, .RowHeadersVisible = False}
    ''' <summary>
    ''' Users cannot add or delete rows here. Lines come only from the constructor, btnAgregar and
    ''' btnQuitar, which all work on _lineas.
    ''' </summary>
    Friend WithEvents dgvAjuste As New DataGridView With {.Name = "dgvAjuste", .Dock = DockStyle.Fill, .AllowUserToAddRows = False,
        .AllowUserToDeleteRows = False, .AutoGenerateColumns = False, .RowHeadersVisible = False}
    Friend txtObservacion As New TextBox With {.Name = "txtObservacion", .Dock = DockStyle.Bottom}
    Friend lblTotales As New Label With {.Dock = DockStyle.Bottom, .Height = 22, .TextAlign = ContentAlignment.MiddleRight}
    Friend WithEvents btnAgregar As New Button With {.Text = "Agregar Cuenta", .AutoSize = True}
    Friend WithEvents btnQuitar As New Button With {.Text = "Quitar Cuenta", .AutoSize = True}
    Friend WithEvents btnAceptar As New Button With {.Text = "Aceptar"}
    Friend WithEvents btnCancelar As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel}

    Private ReadOnly _padre As proceso
    ''' <summary>
    ''' A BindingList, so that adding or removing a line updates dgvAjuste right away. Row index and
    ''' list index stay equal, which btnAgregar and btnQuitar rely on.
    ''' </summary>
    Private ReadOnly _lineas As New BindingList(Of libro_diario)

    Public Sub New(sesion As ClsVariablesSesion, procesoPadre As proceso, soloConsulta As Boolean, ajustePrevio As proceso)
        ClsVariablesSesion.Instancia = sesion
        _padre = procesoPadre
        Text = "Ajuste de Asiento: " & (procesoPadre.v_CategoriaNombre & " " & procesoPadre.comprobante).Trim()
        Size = New Size(640, 480)
        StartPosition = FormStartPosition.CenterParent

        dgvOriginal.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "Cuenta_Descripcion", .HeaderText = "Asiento Original", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
        dgvOriginal.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "debe", .HeaderText = "Debe", .Width = 100, .DefaultCellStyle = New DataGridViewCellStyle With {.Format = "N2", .Alignment = DataGridViewContentAlignment.MiddleRight}})
        dgvOriginal.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "haber", .HeaderText = "Haber", .Width = 100, .DefaultCellStyle = New DataGridViewCellStyle With {.Format = "N2", .Alignment = DataGridViewContentAlignment.MiddleRight}})
        dgvAjuste.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colCuenta", .DataPropertyName = "Cuenta_Descripcion", .HeaderText = "Ajuste", .ReadOnly = True, .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
        dgvAjuste.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colDebe", .DataPropertyName = "debe", .HeaderText = "Debe", .Width = 100, .DefaultCellStyle = New DataGridViewCellStyle With {.Format = "N2", .Alignment = DataGridViewContentAlignment.MiddleRight}})
        dgvAjuste.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colHaber", .DataPropertyName = "haber", .HeaderText = "Haber", .Width = 100, .DefaultCellStyle = New DataGridViewCellStyle With {.Format = "N2", .Alignment = DataGridViewContentAlignment.MiddleRight}})

        Dim botones As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
        botones.Controls.AddRange(New Control() {btnCancelar, btnAceptar, btnQuitar, btnAgregar})
        Dim lblObs As New Label With {.Text = "Observación:", .Dock = DockStyle.Bottom, .Height = 18}
        ' Docking goes in reverse order of this array. botones takes the very bottom first, then
        ' txtObservacion, lblObs and lblTotales stack above it, dgvOriginal takes the top, and
        ' dgvAjuste fills the middle.
        Controls.AddRange(New Control() {dgvAjuste, dgvOriginal, lblTotales, lblObs, txtObservacion, botones})
        AcceptButton = btnAceptar
        CancelButton = btnCancelar

        ' The accounts of the entry come first with no amounts; a previous adjustment's lines keep theirs.
        Dim previas = If(ajustePrevio Is Nothing, New List(Of libro_diario), ajustePrevio.lst_libro_diario)
        For Each ld In previas
            ' Clone is MemberwiseClone, so changing an amount or id here does not change
            ' ajustePrevio's own line objects.
            _lineas.Add(CType(ld.Clone(), libro_diario))
        Next
        ' Lines marked "D" are skipped. Only one line is made per cuenta and moneda pair, and a
        ' pair already taken from the previous adjustment keeps that line and its amounts. For
        ' example, a parent that has cuenta 10 in moneda 1 on both a debe line and a haber line
        ' gives a single adjustment line.
        For Each ld In procesoPadre.lst_libro_diario.Where(Function(l) l.EstadoFila <> "D"c)
            If Not _lineas.Any(Function(l) l.cuenta_id = ld.cuenta_id AndAlso l.moneda_id = ld.moneda_id) Then
                _lineas.Add(NuevaLinea(ld.cuenta_id, ld.moneda_id, ld.entidad_id))
            End If
        Next
        txtObservacion.Text = If(ajustePrevio Is Nothing, "", ajustePrevio.observacion)

        ' The original grid binds the parent's list as it is, including any lines marked "D" that
        ' the adjustment left out.
        dgvOriginal.DataSource = procesoPadre.lst_libro_diario
        dgvAjuste.DataSource = _lineas
        dgvAjuste.ReadOnly = soloConsulta
        txtObservacion.ReadOnly = soloConsulta
        btnAgregar.Visible = Not soloConsulta
        btnQuitar.Visible = Not soloConsulta
        btnAceptar.Visible = Not soloConsulta
        ' The totals are computed now so that a previous adjustment opens with its amounts already
        ' added up.
        MostrarTotales()
    End Sub

    Private Sub FrmAjusteAsiento_Load(sender As Object, e As EventArgs) Handles Me.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
    End Sub

    ''' <summary>A line of the adjustment on that account, dated as the adjusted entry.</summary>
    Private Function NuevaLinea(cuenta_id As Integer, moneda_id As Integer, entidad_id As Integer) As libro_diario
        ' Every line is dated with the vencimiento of the parent's first line. If the parent has
        ' no lines, ClsMain.FechaHoy is used instead.
        Dim fecha = _padre.lst_libro_diario.Select(Function(l) l.vencimiento).DefaultIfEmpty(ClsMain.FechaHoy).First()
        ' Debe and haber start at 0, and a moneda_id of 0 becomes 1. The parent's id and
        ' comprobante go into the line; btnAceptar later sets id and proceso_id back to 0 before
        ' it links the line to the new proceso.
        Return New libro_diario(cuenta_id, 0, 0, True, fecha, _padre.id, entidad_id, If(moneda_id = 0, 1, moneda_id), True, _padre.comprobante)
    End Function

    Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
        Dim dlg As New DlgCuenta(ClsVariablesSesion.Instancia)
        If dlg.ShowDialog() = DialogResult.OK Then
            Dim c As cuenta = dlg.Tag
            ' An added account uses its own currency and entidad 0.
            Dim ld = NuevaLinea(c.id, c.moneda_id, 0)
            _lineas.Add(ld)
            ' Puts the cursor on the Debe cell of the new row. Its grid row index is found through
            ' the list index.
            dgvAjuste.CurrentCell = dgvAjuste.Rows(_lineas.IndexOf(ld)).Cells("colDebe")
        End If
    End Sub

    Private Sub btnQuitar_Click(sender As Object, e As EventArgs) Handles btnQuitar.Click
        ' Any line can be removed, including one that was listed from the original entry.
        If dgvAjuste.CurrentRow IsNot Nothing Then _lineas.RemoveAt(dgvAjuste.CurrentRow.Index)
        MostrarTotales()
    End Sub

    ''' <summary>
    ''' The totals refresh only when an edit is committed, not while the user types.
    ''' </summary>
    Private Sub dgvAjuste_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvAjuste.CellEndEdit
        MostrarTotales()
    End Sub

    Private Sub dgvAjuste_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvAjuste.DataError
        MessageBox.Show("El importe ingresado no es válido.", "Atención")
        ' Cancelling keeps the editor open on the bad value until the user corrects it or escapes.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' The label adds every currency together, so a Diferencia of 0 does not mean the adjustment
    ''' balances. With debe 100 in moneda 1 and haber 100 in moneda 2 the label shows 0, yet
    ''' btnAceptar rejects it because each currency must balance on its own.
    ''' </summary>
    Private Sub MostrarTotales()
        Dim debe = _lineas.Sum(Function(l) l.debe)
        Dim haber = _lineas.Sum(Function(l) l.haber)
        lblTotales.Text = String.Format("Debe: {0:N2}   Haber: {1:N2}   Diferencia: {2:N2}", debe, haber, debe - haber)
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' Commits the cell being edited so that its value reaches _lineas. If it cannot be
        ' committed, nothing is validated or built.
        If Not dgvAjuste.EndEdit() Then Return
        MostrarTotales()
        ' Lines with both amounts at 0 are dropped; only this filtered list is checked and
        ' returned.
        Dim lineas = _lineas.Where(Function(l) l.debe <> 0 OrElse l.haber <> 0).ToList()
        If lineas.Count = 0 Then
            MessageBox.Show("Debe ingresar el importe de al menos una cuenta.", "Atención")
            Return
        End If
        If lineas.Any(Function(l) l.debe < 0 OrElse l.haber < 0) Then
            MessageBox.Show("Los importes no pueden ser negativos.", "Atención")
            Return
        End If
        For Each g In lineas.GroupBy(Function(l) l.moneda_id)
            ' The sums must be exactly equal within each moneda_id; there is no tolerance for
            ' rounding.
            If g.Sum(Function(l) l.debe) <> g.Sum(Function(l) l.haber) Then
                MessageBox.Show(String.Format("El ajuste no balancea: debe {0:N2}, haber {1:N2}.", g.Sum(Function(l) l.debe), g.Sum(Function(l) l.haber)), "Atención")
                Return
            End If
        Next

        ' An empty or blank observation becomes "Ajuste".
        Dim ajuste As New proceso("AJUSTE ASIENTO", _padre.comprobante, ClsMain.FechaHora,
                                  If(txtObservacion.Text.Trim() = "", "Ajuste", txtObservacion.Text.Trim()))
        ajuste.proceso_id = _padre.id
        ' These are the same objects held in _lineas. Setting id to 0 makes InsertUpdate insert
        ' them as new rows instead of updating the previous adjustment's rows.
        For Each l In lineas
            l.id = 0
            l.proceso_id = 0
            l.Proceso = ajuste
        Next
        ajuste.lst_libro_diario = lineas
        ' The form does not save anything; the caller reads the proceso from Tag after
        ' DialogResult.OK.
        Tag = ajuste
        DialogResult = DialogResult.OK
    End Sub
End Class
