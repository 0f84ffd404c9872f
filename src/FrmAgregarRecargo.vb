' Dialog that gathers a description, amount, date and account for a surcharge, tax or advance, and
' hands back a filled LibroDiario entry. The constructor's flags pick which list Load puts in
' cbxTipoGasto, and btnAceptar_Click checks them in the same order to cast the selected item to
' the matching type. The result goes out through Tag with DialogResult.OK. Option Compare Text
' makes the Like and string comparisons below case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports modEntities
Imports modFunciones
Imports modEstilos

Public Class FrmAgregarRecargo
    Protected Cls As New ClsPagosProveedores
    Private Recargo As Boolean
    Private Impuesto As Boolean
    Private Anticipo As Boolean

    Public Sub New(recargo As Boolean, impuesto As Boolean, Optional anticipo As Boolean = False,
                   Optional descripcion As String = "", Optional fecha As DateTime = Nothing, Optional sinFecha As Boolean = False)
        InitializeComponent()
        Me.Recargo = recargo
        Me.Impuesto = impuesto
        Me.Anticipo = anticipo
        txtDescricpion.Text = descripcion
        ' Treats both an unset date and 1900-01-01 as "no date", falling back to today's date.
        If fecha <> Nothing AndAlso fecha <> "1900-01-01 00:00:00" Then
            dtpFecha.Value = fecha
        Else
            dtpFecha.Value = ClsMain.FechaHoy()
        End If
        If sinFecha = True Then
            dtpFecha.Visible = False
            lblFecha.Visible = False
            ' With the date hidden, the checkbox moves into the label's place.
            chkPrueba.Left = lblFecha.Left
        End If

    End Sub

    ''' <summary>
    ''' Leaves all three flags False, so Load fills no list and accepting sets no cuenta_id.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub txtImporte_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtImporte.KeyPress
        ' The typed character is replaced by whatever contDecimal returns for it.
        e.KeyChar = FuncUtiles.contDecimal(txtImporte, e.KeyChar)
    End Sub

    Private Sub FrmAgregarRecargo_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim usaNoConciliado As String
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        ' The first true flag wins: Recargo, then Impuesto, then Anticipo.
        If Recargo = True Then
            Me.Text = "Agregar Recargo"
            With cbxTipoGasto
                .DisplayMember = "descripcion"
                .ValueMember = "id"
                ' Like without wildcards acts as a case-insensitive equality test here.
                .DataSource = ClsEnumerados.Instancia.lst_Gasto_tipo.Where(Function(gt) gt.pertenece Like "GASTOS GENERALES").OrderBy(Function(gt) gt.descripcion).ToList()
            End With
        ElseIf Impuesto Then
            Me.Text = "Agregar Impuesto"
            With cbxTipoGasto
                .DisplayMember = "v_nombre"
                .ValueMember = "id"
                .DataSource = ClsEnumerados.Instancia.lst_impuesto.Where(Function(i) i.tipo Like "DEBITO").ToList
            End With
        ElseIf Anticipo = True Then
            Me.Text = "Agregar Anticipo"
            ' Gets the accounts of advance-type payment forms that apply to suppliers. If none
            ' exist, the combo stays empty and shows an error.
            Dim cta = ClsEnumerados.Instancia.Formas_Pago _
                .Where(Function(fp) fp.tipo = "ANTICIPO" And fp.aplicable.ToUpper.Contains("PROVEEDOR")) _
                .Select(Function(fp) fp.Cuenta)
            If cta IsNot Nothing AndAlso cta.Any() Then
                With cbxTipoGasto
                    .DisplayMember = "descripcion"
                    .ValueMember = "id"
                    .DataSource = cta.ToList
                End With
            Else
                ErrorProvider1.SetError(cbxTipoGasto, "No existen anticipos en las formas de pago")
            End If
        End If

        usaNoConciliado = parametro.GetValor("USA NO CONCILIADO", "0", "Si el sistema maneja operaciones conciliadas Y no conciliadas")
        If IsNumeric(usaNoConciliado) Then
            ' The numeric text converts to Boolean: "0" hides the checkbox and "1" shows it. It
            ' starts checked when the current branch is not reconciled.
            chkPrueba.Visible = usaNoConciliado
            chkPrueba.Checked = Not ClsVariablesSesion.Instancia.Sucursal.conciliado
        Else
            chkPrueba.Visible = False
            chkPrueba.Checked = False
        End If
        txtDescricpion.Select()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' Runs txtImporte_Validating, so a non-numeric amount keeps the dialog open.
        If ValidateChildren() Then
            With Cls.LibroDiario
                .comprobante = txtDescricpion.Text
                .haber = txtImporte.Text
                .vencimiento = dtpFecha.Value
                If Me.Recargo Then
                    .cuenta_id = DirectCast(cbxTipoGasto.SelectedItem, gasto_tipo).cuenta_id
                ElseIf Me.Impuesto Then
                    .cuenta_id = DirectCast(cbxTipoGasto.SelectedItem, impuesto).cuenta_id
                ElseIf Me.Anticipo Then
                    ' With no advance account available, leaves without closing or returning an
                    ' entry.
                    If cbxTipoGasto.SelectedItem Is Nothing Then Exit Sub
                    .cuenta_id = DirectCast(cbxTipoGasto.SelectedItem, cuenta).id
                    .moneda_id = DirectCast(cbxTipoGasto.SelectedItem, cuenta).moneda_id
                End If
                ' A checked box marks the entry as not reconciled.
                .conciliado = Not chkPrueba.Checked
                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            End With
            ' The caller reads the entry from Tag after getting DialogResult.OK.
            Me.Tag = Cls.LibroDiario
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub


    Private Sub txtImporte_Validating(sender As Object, e As CancelEventArgs) Handles txtImporte.Validating
        If Not IsNumeric(txtImporte.Text) Then
            ErrorProvider1.SetError(txtImporte, "Ingrese el importe")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(txtImporte, Nothing)
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FrmAgregarRecargo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Escape call the button handlers directly with Nothing arguments, so those
        ' handlers must not use sender or e.
        If e.KeyChar = Chr(Keys.Enter) Then
            btnAceptar_Click(Nothing, Nothing)
        ElseIf e.KeyChar = Chr(Keys.Escape) Then
            btnCancelar_Click(Nothing, Nothing)
        End If
    End Sub
End Class
