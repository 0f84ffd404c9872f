''' <summary>
''' A read-only grid of any list with a text search over its cells. With seleccionar, Aceptar (or a
''' double click) closes with OK and leaves the chosen item in Tag.
''' </summary>
Public Class FrmGrillaConBuscador
    Inherits Form

    Public WithEvents txtBuscar As New TextBox With {.Dock = DockStyle.Top}
    Public WithEvents dgvGrilla As New DataGridView
    Public WithEvents btnAceptar As New Button With {.Text = "Aceptar", .Width = 90}
    ''' <summary>
    ''' Cerrar closes through its DialogResult, while Aceptar has none, and its Click handler
    ''' decides the result.
    ''' </summary>
    Public WithEvents btnCerrar As New Button With {.Text = "Cerrar", .Width = 90, .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' The full list is kept so each search filters the original items, not the previous results.
    ''' </summary>
    Private ReadOnly lista As IList
    Private ReadOnly seleccionar As Boolean

    Public Sub New(lista As IList, titulo As String, seleccionar As Boolean, multiSeleccion As Boolean)
        ' A Nothing list is treated as empty.
        Me.lista = If(lista, New List(Of Object))
        Me.seleccionar = seleccionar
        Text = titulo
        Size = New Size(760, 480)
        StartPosition = FormStartPosition.CenterParent
        CancelButton = btnCerrar
        With dgvGrilla
            .Dock = DockStyle.Fill
            .ReadOnly = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = multiSeleccion
            .RowHeadersVisible = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        End With
        Dim abajo As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 38, .FlowDirection = FlowDirection.RightToLeft, .Padding = New Padding(4)}
        abajo.Controls.AddRange({btnCerrar, btnAceptar})
        ' When only browsing, Aceptar is hidden, and the double-click handler also checks
        ' seleccionar.
        btnAceptar.Visible = seleccionar
        Controls.AddRange({dgvGrilla, txtBuscar, abajo})
        ' Fills the grid once with no filter, because the search box starts empty.
        Filtrar()
    End Sub

    Private Sub Filtrar()
        Dim texto = txtBuscar.Text.Trim
        ' Each item's text, all its simple property values joined with spaces, is checked against
        ' the trimmed search with FuncUtiles.ContienePalabras; an empty search keeps every item.
        Dim filas = lista.Cast(Of Object).Where(Function(o) texto = "" OrElse FuncUtiles.ContienePalabras(TextoDe(o), texto)).ToList
        ' The filtered items are kept in the same order as the table rows, so row i maps to
        ' filas(i): for items A, B, C with A and C kept, row 1 is C.
        dgvGrilla.Tag = filas
        Dim tabla As New DataTable
        ' Columns come from the type of the first item in the full list, even when the filter
        ' drops it, so the columns do not change while searching; an empty list gives no columns.
        Dim props = If(lista.Count > 0, lista(0).GetType().GetProperties().Where(Function(p) p.GetIndexParameters().Length = 0 AndAlso EsSimple(p.PropertyType)).ToList,
                       New List(Of Reflection.PropertyInfo))
        For Each p In props
            ' DataTable columns cannot be Nullable(Of T), so the underlying type is used and
            ' Nothing values are stored as DBNull.
            tabla.Columns.Add(p.Name, If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType))
        Next
        For Each o In filas
            tabla.Rows.Add(props.Select(Function(p) If(p.GetValue(o), DBNull.Value)).ToArray)
        Next
        ' A new table replaces the data source on each filter, which rebuilds the grid.
        dgvGrilla.DataSource = tabla
    End Sub

    Private Shared Function EsSimple(t As Type) As Boolean
        t = If(Nullable.GetUnderlyingType(t), t)
        ' Only scalar values (primitives, enums, String, Decimal, Date and their nullable forms)
        ' count, which leaves out lists and linked entity objects.
        Return t.IsPrimitive OrElse t.IsEnum OrElse t Is GetType(String) OrElse t Is GetType(Decimal) OrElse t Is GetType(Date)
    End Function

    Private Shared Function TextoDe(o As Object) As String
        ' Uses each item's own type, and a Nothing value becomes "" through Convert.ToString.
        Return String.Join(" ", o.GetType().GetProperties().Where(Function(p) p.GetIndexParameters().Length = 0 AndAlso EsSimple(p.PropertyType)).
                                    Select(Function(p) Convert.ToString(p.GetValue(o))))
    End Function

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        Filtrar()
    End Sub

    Private Sub dgvGrilla_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGrilla.CellDoubleClick
        ' RowIndex -1 is the header row, so double clicks there are ignored.
        If seleccionar AndAlso e.RowIndex >= 0 Then btnAceptar.PerformClick()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' With no current row, for example an empty grid, nothing happens and the form stays open.
        If dgvGrilla.CurrentRow Is Nothing Then Return
        Dim filas = CType(dgvGrilla.Tag, List(Of Object))
        ' With several rows selected, Tag becomes a List(Of Object) in row order; otherwise it is
        ' the single item, so callers must check which one they got.
        If dgvGrilla.SelectedRows.Count > 1 Then
            Tag = dgvGrilla.SelectedRows.Cast(Of DataGridViewRow).OrderBy(Function(r) r.Index).Select(Function(r) filas(r.Index)).ToList
        Else
            Tag = filas(dgvGrilla.CurrentRow.Index)
        End If
        ' Setting DialogResult closes the modal form.
        DialogResult = DialogResult.OK
    End Sub
End Class
