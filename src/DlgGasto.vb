' Lets the user pick one expense of a given provider, searched by a date range and narrowed by
' free text, and hands the chosen one back to the caller. The constructors pass the provider, an
' exclusion list and two search flags to the helper object. Load styles the form, sets the date
' range and runs a first search. Every search reloads the helper's list and then re-filters it
' into the binding source. The main grid's selection sets the helper's current expense and the
' detail grid, and Aceptar returns that expense in Tag.
Imports modEntities
Public Class DlgGasto
    Private Cls As New ClsGastos
    Private bgsGastos As New BindingSource
    ''' <summary>
    ''' With the next flag, passed to BuscarGastos on every search; with the defaults only unpaid
    ''' expenses are asked for.
    ''' </summary>
    Private soloX As Boolean = False
    Private noPag As Boolean = True
    Sub New(proveedor As modEntities.proveedor, Optional lstBlack As List(Of modEntities.gasto) = Nothing, Optional SoloGastosXPendientes As Boolean = False, Optional NoPagados As Boolean = True)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        Me.Cls.Proveedor = proveedor
        Me.soloX = SoloGastosXPendientes
        Me.noPag = NoPagados
        Me.Cls.lstGastosBlack = lstBlack

    End Sub

    Sub New(ClsVarSes As ClsVariablesSesion, proveedor As modEntities.proveedor, Optional lstBlack As List(Of modEntities.gasto) = Nothing, Optional SoloGastosXPendientes As Boolean = False, Optional NoPagados As Boolean = True)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' This overload also replaces the shared session instance, which Load reads for style and
        ' icon; the other one needs it set beforehand.
        modEntities.ClsVariablesSesion.Instancia = ClsVarSes
        Me.Cls.Proveedor = proveedor
        Me.soloX = SoloGastosXPendientes
        Me.noPag = NoPagados
        Me.Cls.lstGastosBlack = lstBlack

    End Sub
    Private Sub DlgGasto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, modEntities.ClsVariablesSesion.Instancia)
        Me.Icon = modFunciones.FuncUtiles.Bytes2Icon(modEntities.ClsVariablesSesion.Instancia.Sucursal.pic_icon)
        Me.dgvGastos.AutoGenerateColumns = False
        Me.dgvGastoLinea.AutoGenerateColumns = False

        Me.bgsGastos.DataSource = Me.Cls.lstGastos
        ' Setting a picker to a new value raises ValueChanged, which searches too, so more than
        ' one search may run before the explicit one below.
        Me.dtpDesde.Value = Me.Cls.get_FirstDay(modEntities.ClsMain.FechaHoy.AddMonths(-2))
        Me.dtpHasta.Value = modEntities.ClsMain.FechaHoy
        btnBuscar_Click(Nothing, Nothing)
        ' The grid is bound once the binding source holds the typed list (Mono leaves the cells blank otherwise).
        Me.dgvGastos.DataSource = Me.bgsGastos
    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        Me.Cls.BuscarGastos(Me.dtpDesde.Value, Me.dtpHasta.Value, Me.soloX, Me.noPag)
        Filtrar()
    End Sub

    Private Sub Filtrar()
        With Me
            ' Position goes back to the first row before the list is replaced, so it never points
            ' past the end of a shorter result.
            Me.bgsGastos.Position = 0
            ' Case-insensitive substring match on comprobante, descripcion, or any line's
            ' descripcion or type descripcion; for example "luz" keeps an expense with a line
            ' typed "Luz electrica". Empty text keeps every row, because every string contains "".
            Me.bgsGastos.DataSource = (From g As gasto In Me.Cls.lstGastos
                                       Where g.comprobante.ToLower.Contains(.txtDescripcion.Text.ToLower) Or
                                           g.descripcion.ToLower.Contains(.txtDescripcion.Text.ToLower) Or
                                           g.lst_GastoLinea.Exists(Function(x) x.descripcion.ToLower.Contains(.txtDescripcion.Text.ToLower) Or
                                                                        x.Gasto_tipo.descripcion.ToLower.Contains(.txtDescripcion.Text.ToLower)
                                                                   )
                                       ).ToList
            ' Makes the bound grid reread the new list; False means the columns are unchanged.
            Me.bgsGastos.ResetBindings(False)
        End With
    End Sub

    Private Sub txtDescripcion_TextChanged(sender As Object, e As EventArgs) Handles txtDescripcion.TextChanged

        Filtrar()
    End Sub

    ''' <summary>
    ''' Handles both pickers, so changing either date queries again instead of only re-filtering.
    ''' </summary>
    Private Sub dtpDesde_ValueChanged(sender As Object, e As EventArgs) Handles dtpDesde.ValueChanged, dtpHasta.ValueChanged
        btnBuscar_Click(Nothing, Nothing)
    End Sub


    Private Sub dgvGastos_SelectionChanged(sender As Object, e As EventArgs) Handles dgvGastos.SelectionChanged
        ' Mono raises this while it clears the rows of a shorter list, before Position follows it.
        If Me.bgsGastos.Position > -1 AndAlso Me.bgsGastos.Position < Me.bgsGastos.Count Then
            With Me
                ' The indexer returns the row at Position in the filtered list, so the detail grid
                ' follows the visible selection.
                .Cls.Gasto = .bgsGastos(.bgsGastos.Position)
                .dgvGastoLinea.DataSource = .Cls.Gasto.lst_GastoLinea
                With .Cls.Gasto
                    Me.lblDetalle.Text = "Detalle Gasto Nro " & .comprobante & " " & .descripcion
                End With
            End With
        Else
            With Me
                .Cls.Gasto = Nothing
                .dgvGastoLinea.DataSource = Nothing
            End With
        End If

    End Sub

    Private Sub dgvGastos_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGastos.CellDoubleClick
        ' A double-click acts as Aceptar.
        btnAceptar_Click(Nothing, Nothing)

    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        If Me.bgsGastos.Position > -1 Then
            With Me
                ' The caller reads the chosen expense from Tag once ShowDialog returns OK.
                .Tag = .Cls.Gasto
                .DialogResult = DialogResult.OK
                .Close()
            End With
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Closing a modal form without setting DialogResult returns Cancel to the caller.
        Me.Close()
    End Sub


End Class
