' Windows form for browsing and editing banks held in a ClsBanco instance. The grid is bound
' through bgsBanco to a filtered, ordered copy of Cls.lstBanco. Selecting a row copies that item
' into Cls.Banco and loads its fields into the edit controls. Add and Modify set a row state on
' Cls.Banco and switch to edit mode. Save writes the controls back, calls UpdateBanco and re-runs
' the search.
Option Compare Text

Imports modEntities
Imports modEstilos
Imports modFunciones

Public Class FrmBanco

    Private bgsBanco As New BindingSource
    Private Cls As New ClsBanco

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Stores the given session object in the shared ClsVariablesSesion.Instancia, which the Load
    ''' handler then uses to apply styles.
    ''' </summary>
    Public Sub New(ByVal ClsVarS As ClsVariablesSesion)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        ClsVariablesSesion.Instancia = ClsVarS
    End Sub

    Private Sub FrmBanco_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        dgvBanco.AutoGenerateColumns = False

        ' The list must be assigned before the first search, which filters it.
        Cls.lstBanco = ClsEnumerados.Instancia.lst_Banco
        BuscarBancos(Nothing, Nothing)

        dgvBanco.DataSource = bgsBanco

        Habilitar(False)

    End Sub

#Region "Botones"

    Private Sub BuscarBancos(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        bgsBanco.Position = 0
        ' Both sides are lowered, so a search for "ban" matches "Banco Uno". An empty search box
        ' matches every bank. The result is a new list sorted by orden, so later changes to
        ' lstBanco only appear after another search.
        bgsBanco.DataSource = (From Banco In Cls.lstBanco Where Banco.nombre.ToLower.Contains(txtNombreBus.Text.ToLower) Order By Banco.orden).ToList
        bgsBanco.ResetBindings(False)
    End Sub

    Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
        Cls.Banco = Nothing
        Cls.Banco.EstadoFila = "N"
        CargarDatos()

        Habilitar(True)

    End Sub

    Private Sub btnModificar_Click(sender As Object, e As EventArgs) Handles btnModificar.Click
        Cls.Banco.EstadoFila = "U"
        CargarDatos()

        Habilitar(True)
    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        If txtNombre.Text = "" Then
            erpError.SetError(txtNombre, "Indique el nombre")
            Exit Sub
        End If

        Habilitar(False)

        Cls.Banco.nombre = txtNombre.Text
        Cls.Banco.orden = nudOrden.Value
        ' IIf evaluates both branches. Any text that is not numeric, including an empty box, is
        ' stored as 0.
        Cls.Banco.nro_banco = IIf(IsNumeric(txtNroBanco.Text), txtNroBanco.Text, 0)

        Cls.UpdateBanco()

        ' Re-running the search refreshes the grid, so the saved bank appears in its new place by
        ' orden.
        BuscarBancos(Nothing, Nothing)

    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Habilitar(False)
        Cls.Banco = Nothing
        ' Reloads the edit controls from the row that is still selected, which discards the
        ' unsaved edits.
        dgvBanco_SelectionChanged(Nothing, Nothing)

    End Sub

#End Region

#Region "Metodos"

    ''' <summary>
    ''' True gives edit mode: the group box, Save and Cancel are enabled. False gives browse mode:
    ''' the grid, Add and Modify are enabled.
    ''' </summary>
    Private Sub Habilitar(valor As Boolean)

        gbxBanco.Enabled = valor
        btnAgregar.Enabled = Not valor
        btnModificar.Enabled = Not valor
        btnGuardar.Enabled = valor
        btnCancelar.Enabled = valor
        dgvBanco.Enabled = Not valor

    End Sub


#End Region

    Private Sub cmsBanco_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsBanco.Opening
        ' Position is -1 when the filtered list is empty, so there is no bank to modify or show
        ' branches for.
        If bgsBanco.Position > -1 Then
            btnSucursales.Enabled = True
            btnModificar.Enabled = True
        Else
            btnSucursales.Enabled = False
            btnModificar.Enabled = False
        End If

    End Sub

    Private Sub btnSucursales_Click(sender As Object, e As EventArgs) Handles btnSucursales.Click
        Dim DlgBanco_Sucursal As New DlgBanco_Sucursal(bgsBanco(bgsBanco.Position))
        DlgBanco_Sucursal.ShowDialog()

    End Sub

    Private Sub txtNombre_TextChanged(sender As Object, e As EventArgs) Handles txtNombre.TextChanged
        ' The error shown by Save is cleared as soon as the name box gets some text.
        If txtNombre.Text <> "" And erpError.GetError(txtNombre) <> "" Then
            erpError.SetError(txtNombre, "")
        End If
    End Sub

    Private Sub CargarDatos()
        With Cls.Banco
            txtNombre.Text = .nombre
            nudOrden.Value = .orden
            txtNroBanco.Text = .nro_banco
        End With

    End Sub

    Private Sub dgvBanco_SelectionChanged(sender As Object, e As EventArgs) Handles dgvBanco.SelectionChanged
        ' Mono raises this while it clears the rows of a shorter list, before Position follows it.
        If bgsBanco.Position > -1 AndAlso bgsBanco.Position < bgsBanco.Count Then
            Cls.Banco = bgsBanco(bgsBanco.Position)
        Else
            Cls.Banco = Nothing
        End If
        CargarDatos()
    End Sub

    Private Sub txtNroBanco_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNroBanco.KeyPress
        e.KeyChar = FuncUtiles.contDecimal(txtNroBanco, e.KeyChar, True, 2)
    End Sub
End Class
