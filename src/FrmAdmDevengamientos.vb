Option Compare Text
Imports modEntities
Imports modEstilos

''' <summary>
''' Browses past accrual runs (devengamiento) of the given types: the user picks a type and a
''' date range, then one run, and sees the invoices, receipts or payment orders of its processes.
''' Another form can host the page through Pestaña.
''' </summary>
Public Class FrmAdmDevengamientos

    Private ClsDev As New ClsDevengamientos
    Private lstTipos As List(Of String)
    Private iniciado As Boolean

    Public Sub New(tipos As List(Of String))
        InitializeComponent()
        lstTipos = tipos
    End Sub

    ''' <summary>The page with the search and its results, for a host form's TabControl.</summary>
    Public ReadOnly Property Pestaña As TabPage
        Get
            Return tabDevengamientos
        End Get
    End Property

    ''' <summary>Fills the types and the default range (last month to today); buscar also searches.</summary>
    Public Sub Iniciar(buscar As Boolean)
        cbxTipo.DataSource = New List(Of String)(lstTipos)
        dtpDesde.Value = ClsMain.FechaHoy.AddMonths(-1)
        dtpHasta.Value = ClsMain.FechaHoy
        iniciado = True
        If buscar Then btnBuscar_Click(Nothing, Nothing)
    End Sub

    Private Sub FrmAdmDevengamientos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        If Not iniciado Then Iniciar(False)
    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        If cbxTipo.SelectedItem Is Nothing Then Return
        Dim res = ClsDev.BuscarComprobantesDevengamientoMasivo(dtpDesde.Value.Date, dtpHasta.Value.Date, CStr(cbxTipo.SelectedItem))
        Dim filas As New List(Of Object)
        Dim total As Decimal = 0
        If res IsNot Nothing Then
            For Each o In CType(res, IEnumerable)
                If TypeOf o Is factura Then
                    Dim f = CType(o, factura)
                    filas.Add(New With {.Fecha = f.fecha, .Comprobante = f.v_PrefijoTipoNro, .Entidad = f.vEntidadApeYNom, .Importe = f.v_TotalFactura})
                    total += f.v_TotalFactura
                ElseIf TypeOf o Is recibo Then
                    Dim r = CType(o, recibo)
                    filas.Add(New With {.Fecha = r.fechahora, .Comprobante = r.v_PrefijoTipoNro, .Entidad = r.Cliente.ApeyNom, .Importe = r.v_total})
                    total += r.v_total
                ElseIf TypeOf o Is orden_pago Then
                    Dim op = CType(o, orden_pago)
                    filas.Add(New With {.Fecha = op.fechahora, .Comprobante = op.vNroOrden, .Entidad = op.Proveedor.Entidad.ApeyNom, .Importe = op.v_total_orden})
                    total += op.v_total_orden
                End If
            Next
        End If
        dgvComprobantes.DataSource = filas
        lblTotal.Text = String.Format("Comprobantes: {0}   Total: {1:c}", filas.Count, total)
    End Sub

    Private Sub dtp_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dtpDesde.KeyPress, dtpHasta.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then btnBuscar_Click(Nothing, Nothing)
    End Sub

    Private Sub FrmAdmDevengamientos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
