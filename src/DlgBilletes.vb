' A modal picker that lists the banknotes of one currency, filters them by serial number and
' returns the rows the user selects. The constructor sets the currency, limit and extra list on
' cls before Load runs. Load then fills cls.lstBillete and binds it to the grid through
' bgsBilletes. Each selection change recomputes the total against Limite, and accepting puts the
' chosen billete objects in Tag as a List and closes with OK.
Option Compare Text
Imports modEntities
Imports modEstilos

Public Class DlgBilletes
    Public Sub New(ByVal clsVarSes As ClsVariablesSesion, Optional ByVal ImporteLimite As Decimal = 0, Optional ByVal Mon As moneda = Nothing, Optional ByVal lstBlackList As List(Of billete) = Nothing)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        ClsVariablesSesion.Instancia = clsVarSes
        ' cls must hold the currency before Load, because cargargrilla passes cls.Moneda to
        ' CargarListaBilletes.
        cls.Moneda = Mon
        ' Zero, the default, turns off the upper-limit check in btnAceptar_Click, and the total
        ' label is then green only when nothing is selected.
        Me.Limite = ImporteLimite
        cls.lstBlackBilletes = lstBlackList

    End Sub
    Public cls As New ClsBilletes
    Dim bgsBilletes As New BindingSource
    Dim Limite As Decimal
    Private Sub GlgBilletes_Load(sender As Object, e As EventArgs) Handles Me.Load
        dgvBilletes.AutoGenerateColumns = False
        Call ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        cargargrilla()
        ' The grid is bound once the binding source holds the typed list (Mono leaves the cells blank otherwise).
        dgvBilletes.DataSource = bgsBilletes

    End Sub
    Sub cargargrilla()
        Call cls.CargarListaBilletes(cls.Moneda)
        bgsBilletes.DataSource = cls.lstBillete
        bgsBilletes.ResetBindings(False)
    End Sub
    Public Function billeteseleccionado() As billete
        ' Position is -1 when the bound list is empty, so Nothing is returned instead of indexing.
        If bgsBilletes.Position <> -1 Then
            Return bgsBilletes(bgsBilletes.Position)
        End If
        Return Nothing
    End Function

    Private Sub dgvBilletes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBilletes.CellDoubleClick
        btnAceptar_Click(sender, e)
    End Sub

    Private Sub txtNSerie_TextChanged(sender As Object, e As EventArgs) Handles txtNSerie.TextChanged
        If txtNSerie.Text <> "" Then

            ' Case-insensitive substring match, so typing "ab" keeps serial "XAB12".
            Dim Result = (From b In cls.lstBillete
                        Where b.nro_serie.ToLower.Contains(txtNSerie.Text.ToLower)
                        Select b).ToList

            ' Feeds the filtered list through bgsBilletes, which stays the grid's source.
            bgsBilletes.DataSource = Result
        Else
            bgsBilletes.DataSource = cls.lstBillete
        End If
    End Sub

    Private Sub dgvBilletes_SelectionChanged(sender As Object, e As EventArgs) Handles dgvBilletes.SelectionChanged
        Dim tot As Decimal = Me.TotalSeleccion
        lblTot.Text = tot.ToString("0.00")
        ' Green only on an exact match, so with Limite 50, two notes of 20 show 40.00 in red.
        If tot = Limite Then
            lblTot.ForeColor = Color.Green
        Else
            lblTot.ForeColor = Color.Red
        End If

    End Sub
    Private Function TotalSeleccion() As Decimal
        Dim Tot As Decimal
        For Each row As DataGridViewRow In dgvBilletes.SelectedRows

            Tot += DirectCast(row.DataBoundItem, billete).denominacion


        Next
        Return Tot
    End Function
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click

        ' With Limite 100, selecting notes of 50 and 100 gives 150 and the dialog stays open,
        ' while with Limite 0 any total passes.
        If Limite > 0 AndAlso Me.TotalSeleccion > Limite Then
            MessageBox.Show("El total no puede ser superior a: " & Limite)
            Exit Sub
        End If
        If dgvBilletes.SelectedRows.Count < 1 Then
            Exit Sub
        End If

        Dim list As New List(Of billete)
        For Each row As DataGridViewRow In dgvBilletes.SelectedRows
            list.Add(DirectCast(row.DataBoundItem, billete))
        Next
        ' Callers read the chosen notes from Tag after DialogResult OK, in SelectedRows order.
        Me.Tag = list
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


End Class
