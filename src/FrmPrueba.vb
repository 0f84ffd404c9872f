' Searches the grid's visible cell values for the typed text, ignoring case, starting after the
' current row and wrapping to the top, then selects and scrolls to the matching row. The grid is
' filled on load from ClsEnumerados.Instancia.Cuentas.
Imports modEntities
Imports modEntities.ClsEnumerados
Imports modFunciones
Imports modFunciones.ModuloFunciones

Public Class FrmPrueba
	Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

		' Without a current row there is no start index, so typing does nothing.
		If DataGridView1.CurrentRow Is Nothing Then Exit Sub

		Dim iRowPos As Integer = FindGrid(TextBox1.Text, DataGridView1.CurrentRow.Index)

		DataGridView1.ClearSelection()
		DataGridView1.Rows(iRowPos).Selected = True
		DataGridView1.FirstDisplayedScrollingRowIndex = iRowPos
		' Mono keeps that index without scrolling: its grid follows the Scroll event of its vertical bar.
		Dim barra = DataGridView1.Controls.OfType(Of VScrollBar).First()
		' Sums the heights of the rows above the match, capped at Maximum; three rows of 22 pixels
		' give 66.
		barra.Value = Math.Min(barra.Maximum, DataGridView1.Rows.Cast(Of DataGridViewRow).Take(iRowPos).Sum(Function(r) r.Height))
		' Reflection reaches the protected OnScroll so the grid redraws at that value.
		GetType(ScrollBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(barra, {New ScrollEventArgs(ScrollEventType.ThumbPosition, barra.Value)})

	End Sub
	Private Function FindGrid(ByVal StrBus As String, ByVal StartIndex As Integer) As Integer

		If StrBus.Length > 0 Then
			For Each dgvX As DataGridViewRow In _
				(From f As DataGridViewRow In DataGridView1.Rows Order By If(f.Index > StartIndex, 0, 1), f.Index).ToList

				For Each cell As DataGridViewCell In _
					(From c As DataGridViewCell In dgvX.Cells Where c.Value IsNot Nothing And c.Visible()).ToList

					If cell.Value.ToString().ToLower().Contains(StrBus.ToLower()) Then
						Return dgvX.Index
					End If

				Next

			Next

			' Rows after StartIndex are searched first, then from the top; no match falls back to row 0.
			Return 0

		Else
			' Nothing converts to 0 for Integer, so empty text selects row 0.
			Return Nothing
		End If

	End Function

	Private Sub FrmPrueba_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		DataGridView1.DataSource = ClsEnumerados.Instancia.Cuentas
	End Sub
End Class
