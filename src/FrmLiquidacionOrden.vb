' Option Compare Text makes the string comparisons below, "ANTICIPO" and "SI", case-insensitive.
' The form settles a single payment order. It shows the order's supplier, date and lines, and lets
' the user add or remove supplier payments in the order's in-memory payment list. After every
' change to that list, CalcularTotal must run so that the shared diferencia field stays current,
' because it is passed into the payment dialog. Accepting saves the settlement in a transaction
' only when the payments add up to the order total, then opens a report.
Option Compare Text

Imports modEntities
Imports modEstilos
Imports System.ComponentModel
Imports modFunciones
Imports modReportes

Public Class FrmLiquidacionOrden
    Private Cls As New ClsGastos
    Private bgsFormaPago As New BindingSource
    ''' <summary>
    ''' Order total minus the summed ImportePeso of the payments. It is positive when underpaid and
    ''' negative when overpaid, and only CalcularTotal refreshes it.
    ''' </summary>
    Private diferencia As Decimal

    ''' <summary>
    ''' Constructor para Recibir por parametro la variable de Sesion y la Orden de Pago que se seleccionó
    ''' </summary>
    ''' <param name="VariableSesion"></param>
    ''' <param name="ordenPago"></param>
    Public Sub New(VariableSesion As ClsVariablesSesion,
                   ordenPago As orden_pago)
        InitializeComponent()
        ' Sets the shared session instance that the styling call and the report constructors read
        ' later.
        ClsVariablesSesion.Instancia = VariableSesion
        dgvOrdenLineas.AutoGenerateColumns = False
        dgvFormaPago.AutoGenerateColumns = False
        ' The order is held in Cls, and every handler below reads or changes its lst_PagoProv
        ' list.
        Cls.OrdenPago = ordenPago
    End Sub
    Private Sub FrmLiquidacionOrden_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        CargarOrden()
        gbxOrden.Text = "Orden de Pago Nro: " & Cls.OrdenPago.nro_orden
    End Sub
    Private Sub CargarOrden()
        If Cls.OrdenPago Is Nothing Then Exit Sub
        With Cls.OrdenPago
            lblProveedor.Text = .ProvRazonSocial
            lblFecha.Text = .fechahora.Date
            dgvOrdenLineas.DataSource = .lst_OrdenPagoLinea
            bgsFormaPago.DataSource = .lst_PagoProv
            dgvFormaPago.DataSource = bgsFormaPago
            ' Forces both grids to reread the list. The add and remove handlers repeat this after
            ' changing the list's contents.
            bgsFormaPago.ResetBindings(False)
            CalcularTotal() 'Se calcula la diferencia de importes y el total a pagar
        End With
    End Sub

    Private Sub cmsPagos_Opening(sender As Object, e As CancelEventArgs) Handles cmsPagos.Opening
        ' Position is -1 when the payment list is empty, so the remove option is disabled when
        ' there is nothing to remove.
        If bgsFormaPago.Position > -1 Then
            btnQuitar.Enabled = True
        Else
            btnQuitar.Enabled = False
        End If
    End Sub
    Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
        Dim frm As New Form
        ' Sums importe, not ImportePeso, of the payments whose type is ANTICIPO. For example, two
        ' advances of 100 and 50 give 150 to the dialog.
        Dim anticipo = Cls.OrdenPago.lst_PagoProv.Where(Function(p) p.Forma_pago.tipo = "ANTICIPO").Select(Function(p) p.importe).Sum
        frm = New DlgPagoProveedor(diferencia, Cls.OrdenPago.Proveedor, anticipo)
        If frm.ShowDialog = DialogResult.OK Then
            ' The dialog returns the new payment through Tag. It is only added to the list here
            ' and is written by PersistirLiquidacion on accept.
            Cls.OrdenPago.lst_PagoProv.Add(CType(frm.Tag, pago_prov)) 'Resgistrando lista para luego hacer el PagoProv en la BD
            bgsFormaPago.ResetBindings(False)
            CalcularTotal() 'Se calcula la diferencia de importes y el total a pagar
        End If
    End Sub

    Private Sub btnQuitar_Click(sender As Object, e As EventArgs) Handles btnQuitar.Click
        ' Removes whichever payment is at the binding source's current position.
        Cls.OrdenPago.lst_PagoProv.Remove(CType(bgsFormaPago(bgsFormaPago.Position), pago_prov))
        bgsFormaPago.ResetBindings(False)
        CalcularTotal() 'Se calcula la diferencia de importes y el total a pagar
    End Sub
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Dim imprimir As Boolean = False
        If dgvFormaPago.RowCount > 0 Then
            ' This is an exact Decimal match. With an order total of 1000, payments of 600 and 400
            ' are saved, while 600 and 399.99 show the mismatch message.
            If CalcularTotal() = Cls.OrdenPago.v_total_orden Then
                Cls.IniciarTrn()
                Try
                    Cls.PersistirLiquidacion()
                    Cls.gettrn.Commit()
                    Me.DialogResult = DialogResult.OK
                    MessageBox.Show(My.Resources.Resources.EXITO_ALTA, "Éxito!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    imprimir = True
                Catch ex As Exception
                    ' On any failure the transaction is undone, and imprimir stays False, so no
                    ' report opens.
                    Cls.gettrn.Rollback()
                    MessageBox.Show(ex.Message)
                End Try
                If imprimir Then
                    'Imprimir un reporte para la Orden de pago
                    Dim frmRep = New FrmConsultaReports
                    ' The parameter defaults to "NO". Only the value "SI" selects the detailed
                    ' report, which receives the same order.
                    If parametro.GetValor("IMPRIME_ORDENPAGO_DETALLADA", "NO", "Especifica si se colocan mas datos como las lineas de la factura en el rptOrdenPagoProveedor ") = "SI" Then
                        Dim rpt = New rptOrdenPagoProveedorDetallado(ClsVariablesSesion.Instancia)
                        With frmRep
                            rpt.CargarDatos(Cls.OrdenPago)
                            .ReportViewer1.Report = rpt
                            .ReportViewer1.ShowExportButton = False
                            .ReportViewer1.RefreshReport()
                            .Show()
                        End With
                    Else
                        Dim rpt = New rptOrdenPagoProveedor(ClsVariablesSesion.Instancia)
                        With frmRep
                            rpt.CargarDatos(Cls.OrdenPago)
                            .ReportViewer1.Report = rpt
                            .ReportViewer1.ShowExportButton = False
                            .ReportViewer1.RefreshReport()
                            .Show()
                        End With
                    End If
                End If
            Else
                MessageBox.Show("Los importes deben ser iguales")
            End If
        Else
            MessageBox.Show("Debe ingresar algun tipo de pago")
        End If

    End Sub
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Esta funcion se ejecuta cuando se hace alguna modificacion en las formas de pago
    ''' Carga el importe faltante por pagar
    ''' </summary>
    Private Function CalcularTotal() As Decimal
        Dim total As Decimal = 0
        For Each item As pago_prov In Cls.OrdenPago.lst_PagoProv
            total += item.ImportePeso
        Next
        lblTotal.Text = String.Format("Total a Pagar: {0:c}", total)

        ' For example, an order of 1000 with 700 paid leaves 300, which is shown in red. The label
        ' turns green only at exactly zero.
        diferencia = Cls.OrdenPago.v_total_orden - total

        lblDiferencia.Text = String.Format("Diferencia: {0:c}", diferencia)

        If diferencia = 0 Then
            lblDiferencia.ForeColor = Color.Green
        Else
            lblDiferencia.ForeColor = Color.Red
        End If
        Return total
    End Function
End Class
