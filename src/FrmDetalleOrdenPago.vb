' Shows the lines of the invoice or the expense behind one journal entry. The constructor keeps
' the entry, Load applies the style and builds the expense grid's columns, and then CargarDetalle
' fills one grid and collapses the other panel.
Imports modEntities
Imports modEstilos

Public Class FrmDetalleOrdenPago


    ''' <summary>
    ''' Holds the entry passed to the constructor, which Load hands to CargarDetalle.
    ''' </summary>
    Private LDiario As New libro_diario

    Sub New(LibroDiario As libro_diario, ByVal alFrente As Boolean)
        InitializeComponent()
        LDiario = LibroDiario
        Me.TopMost = alFrente
    End Sub


    Private Sub FrmDetalleOrdenPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        ' Only the designer columns and the columns added below are shown, not every property of
        ' the lines.
        Me.dgvDetalleFactura.AutoGenerateColumns = False
        Me.dgvDetalleGasto.AutoGenerateColumns = False
        ' The expense grid has no designer columns: it shows each line's type, detail, quantity and subtotal.
        For Each c In {"v_Tipo", "descripcion", "cantidad", "vSubtotal"}
            Me.dgvDetalleGasto.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = c, .Name = "col" & c})
        Next

        CargarDetalle(LDiario)
    End Sub


    Public Sub CargarDetalle(LibroDiario As libro_diario)
        Me.Text = "Detalla comprobante Nro. " & LibroDiario.comprobante

        With LibroDiario
            ' The invoice is chosen when both ids are above zero. If neither is, both grids stay
            ' empty and no panel is collapsed.
            If .Proceso.Factura.id > 0 Then
                Me.splPrincipal.Panel2Collapsed = True
                Me.dgvDetalleFactura.DataSource = New SortList(Of factura_linea)(.Proceso.Factura.lst_FacturaLinea)

            ElseIf (.Proceso.Gasto.id > 0) Then
                Me.splPrincipal.Panel1Collapsed = True
                Me.dgvDetalleGasto.DataSource = New SortList(Of gasto_linea)(.Proceso.Gasto.lst_GastoLinea)

            End If
        End With


    End Sub

    Private Sub FrmDetalleOrdenPago_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
