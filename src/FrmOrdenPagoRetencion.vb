Imports modEntities
Imports modEstilos
Imports modFunciones

''' <summary>
''' One withholding of a payment order, worked out with ClsRetenciones on the supplier's month:
''' Aceptar returns the orden_pago_retencion in Tag (the one given, changed in place, or a new one).
''' Nothing is saved here.
''' </summary>
Public Class FrmOrdenPagoRetencion
    ''' <summary>
    ''' Cls carries the payment order and the current withholding that CalcularRetencion works on,
    ''' so every calculation goes through it.
    ''' </summary>
    Private Cls As New ClsRetenciones
    Private OrdenPagoRetencion As orden_pago_retencion
    Private lstEnUso As List(Of retencion)
    Private lstRetencion As List(Of retencion)
    Private neto As Decimal

    ''' <param name="enUso">Withholdings already on the order: not offered again.</param>
    ''' <param name="opr">The withholding to change, or Nothing for a new one.</param>
    ''' <param name="retenciones">The withholdings to offer; Nothing: every one of the company.</param>
    ''' <param name="importeNeto">The net amount withheld on; 0: the order's total.</param>
    Public Sub New(ses As ClsVariablesSesion, op As orden_pago, enUso As List(Of retencion), opr As orden_pago_retencion,
                   retenciones As List(Of retencion), importeNeto As Decimal)
        InitializeComponent()
        ' With no session passed, the current shared session instance stays in place.
        If ses IsNot Nothing Then ClsVariablesSesion.Instancia = ses
        Cls.OrdenPago = op
        OrdenPagoRetencion = opr
        ' Nothing becomes an empty list, so the filter in Load can call Exists without a null
        ' check.
        lstEnUso = If(enUso, New List(Of retencion))
        ' Nothing is kept here, and Load then fills the list with every withholding of the
        ' session's company.
        lstRetencion = retenciones
        neto = importeNeto
    End Sub

    Private Sub FrmOrdenPagoRetencion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        Me.Icon = FuncUtiles.Bytes2Icon(ClsVariablesSesion.Instancia.Sucursal.pic_icon)
        lblProveedor.Text = "Proveedor: " & Cls.OrdenPago.ProvRazonSocial
        ' This runs before the combo gets its DataSource, because binding can raise
        ' SelectedIndexChanged and so call Calcular.
        Cls.CalculosIniciales()
        If lstRetencion Is Nothing Then
            lstRetencion = ClsEntidadBase(Of retencion).FillList(Cls.getConn).FindAll(Function(r) r.empresa_id = ClsVariablesSesion.Instancia.Empresa.id)
        End If
        ' For a new withholding the id is 0, so only withholdings not in use pass the filter
        ' below.
        Dim actual = If(OrdenPagoRetencion Is Nothing, 0, OrdenPagoRetencion.retencion_id)
        cbxRetencion.DisplayMember = "nombre"
        cbxRetencion.ValueMember = "id"
        ' The withholding being edited stays listed even though it is in use. With in-use ids {3,
        ' 5} and id 5 being edited, 5 is offered but 3 is not.
        cbxRetencion.DataSource = lstRetencion.FindAll(Function(r) r.id = actual OrElse Not lstEnUso.Exists(Function(u) u.id = r.id)).OrderBy(Function(r) r.nombre).ToList
        If OrdenPagoRetencion IsNot Nothing Then
            cbxRetencion.SelectedValue = actual
            txtNeto.Text = OrdenPagoRetencion.importe_neto.ToString("0.00")
            txtNroRetencion.Text = OrdenPagoRetencion.nro_retencion
            ' A date at or before 1/1/1900 counts as unset, so today is shown.
            dtpFecha.Value = If(OrdenPagoRetencion.fecha > #1/1/1900#, OrdenPagoRetencion.fecha, ClsMain.FechaHoy)
        Else
            ' Binding selects the first item by itself, and this clears it so nothing is chosen
            ' until the user picks one.
            cbxRetencion.SelectedIndex = -1
            ' A passed amount of 0 or less falls back to the order's total.
            txtNeto.Text = If(neto > 0, neto, Cls.OrdenPago.v_total_orden).ToString("0.00")
            dtpFecha.Value = ClsMain.FechaHoy
        End If
        Calcular()
    End Sub

    Private Sub txtNeto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNeto.KeyPress
        e.KeyChar = contDecimal(sender, e.KeyChar, False, 2)
    End Sub

    Private Sub Recalcular(sender As Object, e As EventArgs) Handles cbxRetencion.SelectedIndexChanged, txtNeto.TextChanged
        Calcular()
    End Sub

    ''' <summary>The amount to withhold for the chosen withholding on the net amount; 0 under its minimum.</summary>
    Private Sub Calcular()
        Dim r = TryCast(cbxRetencion.SelectedItem, retencion)
        Dim importe As Decimal
        ' When parsing fails the amount stays 0, so non-numeric text is handled like no amount.
        Decimal.TryParse(txtNeto.Text, importe)
        If r Is Nothing OrElse importe <= 0 Then
            lblPorcentaje.Text = ""
            txtRetenido.Text = "0.00"
            Return
        End If
        ' A fresh item holding only the chosen withholding is given to Cls. The form's own
        ' OrdenPagoRetencion is not touched until Aceptar.
        Cls.OrdenPagoRetencion = New orden_pago_retencion With {.retencion_id = r.id, .Retencion = r}
        ' The rate shown depends on the supplier: porc_inscripto when condimpgan is "SI",
        ' otherwise porc_noinscripto.
        lblPorcentaje.Text = If(Cls.OrdenPago.Proveedor.condimpgan = "SI", r.porc_inscripto, r.porc_noinscripto).ToString("N2") & " %"
        txtRetenido.Text = Math.Round(Cls.CalcularRetencion(importe), 2).ToString("0.00")
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ErrorProvider1.Clear()
        Dim r = TryCast(cbxRetencion.SelectedItem, retencion)
        Dim importe, retenido As Decimal
        Decimal.TryParse(txtNeto.Text, importe)
        ' The withheld amount is read back from the box Calcular filled, so the rounded value
        ' shown is what gets stored.
        Decimal.TryParse(txtRetenido.Text, retenido)
        If r Is Nothing Then
            ErrorProvider1.SetError(cbxRetencion, "Elija la retención")
            Return
        End If
        If importe <= 0 Then
            ErrorProvider1.SetError(txtNeto, "Ingrese el importe neto")
            Return
        End If
        ' When Calcular showed 0.00, for example because the amount is under the minimum,
        ' acceptance is refused.
        If retenido <= 0 Then
            ErrorProvider1.SetError(txtRetenido, "No corresponde retener: el importe no supera el mínimo")
            Return
        End If
        ' Only a new item gets EstadoFila "N". An edited one keeps its state and is changed in
        ' place.
        If OrdenPagoRetencion Is Nothing Then OrdenPagoRetencion = New orden_pago_retencion With {.EstadoFila = "N"c}
        With OrdenPagoRetencion
            .orden_pago_id = Cls.OrdenPago.id
            .retencion_id = r.id
            .Retencion = r
            .importe_neto = importe
            .importe_retenido = retenido
            .nro_retencion = txtNroRetencion.Text.Trim
            .fecha = dtpFecha.Value.Date
        End With
        ' The caller reads the result from Tag. When editing, it is the same object that was
        ' passed in.
        Me.Tag = OrdenPagoRetencion
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
