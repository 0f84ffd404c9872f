' Edits the payment schedule (cuotas) of a factura or a gasto in a working list of pago_detalle
' entries, which is written back only when the user accepts. The constructors fill
' Cls.lstPagoDetalle, Load binds it to the grid through bgsPagoDetalle, and the add, modify,
' remove and move handlers change the list, re-sort it by cuota and rebind. Limpiar is the shared
' reset after each edit: it prepares the next cuota and refreshes deudaM and pagadoM through
' cbxFormaPago_SelectedIndexChanged, and ValidarAgregar uses those two values to cap the importe.
' Option Compare Text makes string comparisons such as tipo = "FACTURA" case-insensitive.
Option Compare Text

Imports modEntities
Imports modFunciones
Imports modEstilos
Imports System.Windows.Forms

Public Class FrmPagoDetalle

    Private Cls As New ClsPagoDetalle
    Private bgsPagoDetalle As New BindingSource

    ''' <summary>
    ''' Either "FACTURA" or "GASTO", set by the constructor used; it decides which entity supplies
    ''' the title and debt and which one receives the list on accept.
    ''' </summary>
    Private tipo As String
    ''' <summary>
    ''' True while an existing entry is being edited; btnModificarDetalle_Click sets it and Limpiar
    ''' clears it. While it is true, btnAgregarDetalle_Click updates the entry instead of appending
    ''' one.
    ''' </summary>
    Private modificando As Boolean = False

    ''' <summary>
    ''' Debt and amount already scheduled for the currency base of the selected forma de pago;
    ''' computed in cbxFormaPago_SelectedIndexChanged and read by ValidarAgregar.
    ''' </summary>
    Private deudaM As Decimal
    Private pagadoM As Decimal

    Public Sub New(ByVal ClsVarSes As ClsVariablesSesion, ByVal Factura As factura)
        InitializeComponent()
        ' Fills the working list from the result of Clone on each entry; the factura's own list is
        ' replaced only in btnAceptar_Click.
        Cls.Factura = Factura
        tipo = "FACTURA"
        For Each pd As pago_detalle In Cls.Factura.lst_PagoDetalle
            Cls.lstPagoDetalle.Add(pd.Clone())
        Next
    End Sub

    Public Sub New(ByVal ClsVarSes As ClsVariablesSesion, ByVal Gasto As gasto)
        InitializeComponent()
        Cls.Gasto = Gasto
        tipo = "GASTO"
        For Each pd As pago_detalle In Cls.Gasto.lst_PagoDetalle
            Cls.lstPagoDetalle.Add(pd.Clone())
        Next
    End Sub

    Private Sub FrmPagoDetalle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        Me.Icon = FuncUtiles.Bytes2Icon(ClsVariablesSesion.Instancia.Sucursal.pic_icon)
        Me.Text = "Detalle de Pago de "
        If tipo = "FACTURA" Then
            Me.Text &= "Factura " & Cls.Factura.tipo & " " & Cls.Factura.nro_factura & " de " & Cls.Factura.AyNentidad
        Else
            Me.Text &= "Gasto " & Cls.Gasto.tipo & " " & Cls.Gasto.comprobante & " de " & Cls.Gasto.RazonSocial
        End If

        dgvPagoDetalle.AutoGenerateColumns = False

        If Cls.lstPagoDetalle.Count > 0 Then
            ' Sorting by cuota keeps grid order equal to cuota order, which the MovePrevious and
            ' MoveNext calls in the up and down handlers depend on.
            Cls.lstPagoDetalle = (From pd As pago_detalle In Cls.lstPagoDetalle Order By pd.cuota).ToList
        End If

        bgsPagoDetalle.DataSource = Cls.lstPagoDetalle
        ' The grid is bound once the binding source knows its item type (Mono leaves the cells blank otherwise).
        dgvPagoDetalle.DataSource = bgsPagoDetalle

        With cbxFormaPago
            .ValueMember = "id"
            .DisplayMember = "nombre"

            ' Only formas de pago whose aplicable text contains PROVEEDOR are offered.
            .DataSource = (From fp As forma_pago In ClsEnumerados.Instancia.Formas_Pago Where fp.aplicable.ToUpper.Contains("PROVEEDOR")).ToList()
        End With

        Dim CantMesesAComprobante As String = parametro.GetValor("MESES LIMITE PARA COMPROBANTE", "3", "Cantidad límite de meses hacia atrás para asignar fecha a un comprobante")
        ' An empty parameter value falls back to one month.
        If CantMesesAComprobante = "" Then CantMesesAComprobante = CStr(1)

        ' DateSerial rolls a month of zero or below into the previous year: in February with the
        ' default of 3, month -1 becomes the first of November of the year before.
        dtpVencimiento.MinDate = DateSerial(ClsMain.FechaHoy.Year, CInt(ClsMain.FechaHoy.Month - CDbl(CantMesesAComprobante)), 1)

        dtpVencimiento.Value = ClsMain.FechaHoy

        Limpiar()
    End Sub

#Region "Lista"

    Private Sub dgvPagoDetalle_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPagoDetalle.SelectionChanged
        If dgvPagoDetalle.CurrentRow IsNot Nothing Then
            ' The current item of the binding source becomes the entry that modify and move act
            ' on.
            Cls.PagoDetalle = bgsPagoDetalle(bgsPagoDetalle.Position)
        Else
            Cls.PagoDetalle = Nothing
        End If
    End Sub

    Private Sub btnAgregarDetalle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAgregarDetalle.Click
        If ValidarAgregar() = True Then
            ' New entries take the cuota one above the highest present: cuotas 1, 2, 4 give 5, and
            ' an empty list gives 1. In modify mode the selected entry is updated in place.
            If modificando = False Then
                Cls.PagoDetalle = Nothing
                Dim i As Integer = 0
                If Cls.lstPagoDetalle.Count > 0 Then
                    i = Cls.lstPagoDetalle.Max(Function(x) x.cuota)
                End If
                Cls.PagoDetalle.cuota = i + 1
                Cls.lstPagoDetalle.Add(Cls.PagoDetalle)

            End If

            ' The fields are set on the same object that was added, so the list entry receives
            ' them.
            With Cls.PagoDetalle
                .forma_pago_id = CInt(cbxFormaPago.SelectedValue)
                .importe = CDec(txtImporte.Text)
                .vencimiento = dtpVencimiento.Value
            End With

            ' Limpiar runs only after the values are stored, because it clears Cls.PagoDetalle and
            ' leaves modify mode; the list is then re-sorted and rebound so the grid shows the
            ' change.
            Limpiar()
            If Cls.lstPagoDetalle.Count > 0 Then Cls.lstPagoDetalle = (From pd As pago_detalle In Cls.lstPagoDetalle Order By pd.cuota).ToList
            bgsPagoDetalle.DataSource = Cls.lstPagoDetalle
            bgsPagoDetalle.ResetBindings(False)
        End If
    End Sub

    Private Sub btnCancelarDetalle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelarDetalle.Click
        Limpiar()
    End Sub

    Private Sub btnSubir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSubir.Click
        Try
            Dim pdActual As pago_detalle = Cls.PagoDetalle
            Dim pdAnterior As pago_detalle
            ' Swaps cuota numbers with the nearest lower cuota instead of decrementing, so gaps
            ' stay: with cuotas 1, 3, 4 and 3 selected, the selected entry becomes 1 and the
            ' former 1 becomes 3.
            If pdActual.cuota > 1 Then
                pdAnterior = Cls.lstPagoDetalle.Where(Function(x) x.cuota < pdActual.cuota).OrderByDescending(Function(x) x.cuota).FirstOrDefault()

                If pdAnterior IsNot Nothing Then
                    Dim cuotaAnterior As Integer = pdAnterior.cuota
                    pdAnterior.cuota = pdActual.cuota
                    pdActual.cuota = cuotaAnterior
                End If
            End If

            If Cls.lstPagoDetalle.Count > 0 Then Cls.lstPagoDetalle = (From pd As pago_detalle In Cls.lstPagoDetalle Order By pd.cuota).ToList

            bgsPagoDetalle.DataSource = Cls.lstPagoDetalle
            bgsPagoDetalle.ResetBindings(False)
            ' After re-sorting, the moved entry sits one row higher, so the selection moves up
            ' with it.
            bgsPagoDetalle.MovePrevious()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnBajar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBajar.Click
        Try
            Dim pdActual As pago_detalle = Cls.PagoDetalle
            Dim pdPosterior As pago_detalle
            Dim maxCuota As Integer = 0
            If Cls.lstPagoDetalle.Count > 0 Then maxCuota = Cls.lstPagoDetalle.Max(Function(x) x.cuota)
            ' Mirrors btnSubir_Click by swapping with the nearest higher cuota; at the highest
            ' cuota nothing changes.
            If pdActual.cuota < maxCuota Then
                pdPosterior = Cls.lstPagoDetalle.Where(Function(x) x.cuota > pdActual.cuota).OrderBy(Function(x) x.cuota).FirstOrDefault()

                If pdPosterior IsNot Nothing Then
                    Dim cuotaPosterior As Integer = pdPosterior.cuota
                    pdPosterior.cuota = pdActual.cuota
                    pdActual.cuota = cuotaPosterior
                End If
            End If

            If Cls.lstPagoDetalle.Count > 0 Then Cls.lstPagoDetalle = (From pd As pago_detalle In Cls.lstPagoDetalle Order By pd.cuota).ToList

            bgsPagoDetalle.DataSource = Cls.lstPagoDetalle
            bgsPagoDetalle.ResetBindings(False)
            bgsPagoDetalle.MoveNext()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtImporte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Each key goes through FuncUtiles.contDecimal with two decimals. This sub has no Handles
        ' clause; control_KeyPress is the handler bound to txtImporte here.
        e.KeyChar = FuncUtiles.contDecimal(sender, e.KeyChar, False, 2)
    End Sub

    Private Sub btnModificarDetalle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModificarDetalle.Click
        modificando = True
        CargarPagoDetalle()

        ' The grid is disabled so the selection cannot move to another entry during an edit;
        ' Limpiar enables it again.
        dgvPagoDetalle.Enabled = False
        btnAgregarDetalle.Image = My.Resources.Resources.predeterminado
        ToolTip1.SetToolTip(btnAgregarDetalle, "Confirmar Pago")
        ToolTip1.SetToolTip(btnCancelarDetalle, "Descartar Cambios")
    End Sub

    Private Sub btnQuitarDetalle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuitarDetalle.Click
        For Each ROW As DataGridViewRow In dgvPagoDetalle.SelectedRows
            Cls.PagoDetalle = ROW.DataBoundItem
            ' BindingSource.Remove also removes the item from Cls.lstPagoDetalle. Remaining cuotas
            ' are not renumbered, so removing 2 from 1, 2, 3 leaves 1, 3, and the next new cuota
            ' is 4.
            bgsPagoDetalle.Remove(Cls.PagoDetalle)
        Next
        Limpiar()

        If Cls.lstPagoDetalle.Count > 0 Then Cls.lstPagoDetalle = (From pd As pago_detalle In Cls.lstPagoDetalle Order By pd.cuota).ToList

        bgsPagoDetalle.DataSource = Cls.lstPagoDetalle
        bgsPagoDetalle.ResetBindings(False)
    End Sub

    Private Sub cbxFormaPago_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxFormaPago.SelectedIndexChanged
        If cbxFormaPago.SelectedItem IsNot Nothing Then
            Dim fp As forma_pago = cbxFormaPago.SelectedItem
            If tipo = "FACTURA" Then
                ' Debt is measured in the selected currency. pagadoM sums each entry whose forma
                ' de pago currency shares a base with it, including an entry being modified.
                deudaM = Cls.Factura.getDeudaReal(fp.Moneda)
            Else
                deudaM = Cls.Gasto.v_Total(fp.Moneda)
            End If
            pagadoM = Cls.lstPagoDetalle.FindAll(Function(x) x.Forma_pago.Moneda.TienenMismaBase(fp.Moneda)).Sum(Function(x) x.importe)
            ToolTip1.SetToolTip(txtImporte, "Disponible: " & (deudaM - pagadoM))
            ' The suggested amount is the full debt when nothing is scheduled in that base.
            ' Otherwise it is the importe of the latest-due matching entry, capped at what
            ' remains: debt 1000 with 300 and 200 scheduled (200 due last) suggests 200; with 300
            ' and 600, it suggests 100.
            If pagadoM = 0 Then
                txtImporte.Text = deudaM
            Else
                Dim pd As pago_detalle = (From x In Cls.lstPagoDetalle Order By x.vencimiento Where x.Forma_pago.Moneda.TienenMismaBase(fp.Moneda)).ToList.FindLast(Function(x) x.Forma_pago.Moneda.TienenMismaBase(fp.Moneda))
                If pd IsNot Nothing Then
                    txtImporte.Text = CStr(IIf(pd.importe <= deudaM - pagadoM, pd.importe, deudaM - pagadoM))
                Else
                    txtImporte.Text = CStr(deudaM - pagadoM)
                End If
            End If
        End If
    End Sub

    Private Sub control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImporte.KeyPress, cbxFormaPago.KeyPress, dtpVencimiento.KeyPress
        ' Enter in importe, forma de pago or vencimiento acts like btnAgregarDetalle, adding an
        ' entry or confirming an edit.
        If e.KeyChar = ChrW(13) Then
            btnAgregarDetalle_Click(Nothing, Nothing)
        End If
    End Sub

#End Region

    Private Sub CargarPagoDetalle()
        With Cls.PagoDetalle
            lblCuota.Text = "Cuota " & .cuota & ":"
            ' A vencimiento of 1900-01-01 counts as unset and leaves the picker unchanged.
            If Not CDate(.vencimiento) = "1900-01-01" Then dtpVencimiento.Value = .vencimiento
            ' The forma de pago is set before importe because changing it can fire
            ' cbxFormaPago_SelectedIndexChanged, which overwrites txtImporte with a suggestion. A
            ' zero importe keeps that suggestion.
            If .forma_pago_id > 0 Then cbxFormaPago.SelectedValue = .forma_pago_id
            If Not .importe = Nothing Then txtImporte.Text = CStr(.importe)
        End With
    End Sub

    Private Function ValidarAgregar() As Boolean
        Dim Valido As Boolean = True

        ' For a Double, Nothing equals zero, so a zero importe is rejected just like a non-numeric
        ' one.
        If IsNumeric(txtImporte.Text) AndAlso Not CDbl(txtImporte.Text) = Nothing Then
            Dim deud As Decimal = deudaM
            ' In modify mode pagadoM already counts the edited entry, so its importe is added
            ' back: debt 1000 with entries 400 and 600 allows up to 600 when editing the 600.
            If modificando Then deud += Cls.PagoDetalle.importe
            If CDbl(txtImporte.Text) > deud - pagadoM Then
                If deudaM - pagadoM = 0 Then
                    ErrorProvider1.SetError(txtImporte, "No hay monto disponible en esta moneda")
                Else
                    ErrorProvider1.SetError(txtImporte, "No puede ser superior a " & (deudaM - pagadoM).ToString)
                End If
                Valido = False
            Else
                ErrorProvider1.SetError(txtImporte, Nothing)
            End If
        Else
            ErrorProvider1.SetError(txtImporte, "Indique el importe")
            Valido = False
        End If

        ' Both checks always run, so both error marks can show at the same time.
        If cbxFormaPago.SelectedItem IsNot Nothing Then
            ErrorProvider1.SetError(cbxFormaPago, Nothing)
        Else
            ErrorProvider1.SetError(cbxFormaPago, "Indique la forma de pago")
            Valido = False
        End If

        Return Valido
    End Function

    Private Sub Limpiar()
        ErrorProvider1.Dispose()

        Cls.PagoDetalle = Nothing

        ' Proposes cuota max plus one, due one month after the highest cuota's vencimiento: cuota
        ' 3 due on the 15th gives cuota 4 due on the 15th of the next month.
        Dim cuota As Integer = 0
        If Cls.lstPagoDetalle.Count > 0 Then
            cuota = Cls.lstPagoDetalle.Max(Function(x) x.cuota)
            dtpVencimiento.Value = Cls.lstPagoDetalle.Find(Function(x) x.cuota = cuota).vencimiento.AddMonths(1)
        End If

        Cls.PagoDetalle.cuota = cuota + 1

        CargarPagoDetalle()
        dgvPagoDetalle.Enabled = True
        modificando = False

        btnAgregarDetalle.Image = My.Resources.Resources.add
        ToolTip1.SetToolTip(btnAgregarDetalle, "Agregar Pago")
        ToolTip1.SetToolTip(btnCancelarDetalle, "Descartar Pago")
        ' Called with Nothing to recompute deudaM, pagadoM and the suggested importe after the
        ' list changed.
        cbxFormaPago_SelectedIndexChanged(Nothing, Nothing)

    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        If tipo = "FACTURA" Then
            ' The working list replaces the entity's list only here; btnCancelar_Click closes
            ' without assigning it.
            Cls.Factura.lst_PagoDetalle = Cls.lstPagoDetalle
        Else
            Cls.Gasto.lst_PagoDetalle = Cls.lstPagoDetalle
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

End Class
