Imports modEntities
Imports modEstilos

''' <summary>
''' The branches of a bank: lists them and opens FrmBanco_Sucursal to add one or edit the selected
''' one; the list is read again from the database after each edit.
''' </summary>
Public Class DlgBanco_Sucursal

    Private ReadOnly Banco As banco

    Public Sub New(ByVal banco As banco)
        InitializeComponent()
        Me.Banco = banco
    End Sub

    Private Sub DlgBanco_Sucursal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        Me.Text = "Sucursales: " & Banco.nombre
        CargarSucursales()
    End Sub

    Private Sub CargarSucursales()
        ' Edits made in FrmBanco_Sucursal and then cancelled must not stay on the cached objects.
        Banco.lst_BancoSucursal = Nothing
        dgvSucursales.Rows.Clear()
        For Each bs In Banco.lst_BancoSucursal.OrderBy(Function(x) Val(x.numero))
            Dim i = dgvSucursales.Rows.Add(bs.numero, bs.Entidad.AyN, bs.lst_BancoSucursalCuenta.Where(Function(c) c.baja = #1/1/1900#).Count)
            dgvSucursales.Rows(i).Tag = bs
        Next
        btnModificar.Enabled = dgvSucursales.Rows.Count > 0
    End Sub

    Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
        Using frm As New FrmBanco_Sucursal(Banco)
            frm.ShowDialog(Me)
        End Using
        CargarSucursales()
    End Sub

    Private Sub btnModificar_Click(sender As Object, e As EventArgs) Handles btnModificar.Click
        If dgvSucursales.CurrentRow Is Nothing Then Exit Sub
        Using frm As New FrmBanco_Sucursal(CType(dgvSucursales.CurrentRow.Tag, banco_sucursal))
            frm.ShowDialog(Me)
        End Using
        CargarSucursales()
    End Sub

    Private Sub dgvSucursales_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSucursales.CellDoubleClick
        If e.RowIndex >= 0 Then btnModificar_Click(Nothing, Nothing)
    End Sub
End Class
