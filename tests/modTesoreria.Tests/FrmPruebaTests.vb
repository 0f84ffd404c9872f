Imports Xunit

Public Class FrmPruebaTests
    Inherits Base

    <Fact>
    Public Sub EscribirSaltaALaFilaQueContieneElTexto()
        ' The grid must show at least 6 accounts for the row searched for to exist.
        Dim frm = Dialogos.Abrir(New FrmPrueba)
        Assert.True(frm.DataGridView1.Rows.Count >= 6)
        ' Typing alone moves the selection. "comisiones" in lower case still finds "COMISIONES
        ' BANCARIAS".
        frm.TextBox1.Text = "comisiones"
        Dim fila = frm.DataGridView1.SelectedRows.Cast(Of DataGridViewRow).Single()
        Assert.Equal("COMISIONES BANCARIAS", fila.Cells("descripcion").Value)
        Assert.True(frm.DataGridView1.VerticalScrollingOffset > 0, "the grid scrolled down to the row")
        frm.Close()
    End Sub
End Class

Public Class GridFinderTests
    Inherits Base

    <Fact>
    Public Sub BuscaDesdeLaFilaActualYSigueConEnter()
        Using frm As New Form
            Dim dgv As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False}
            Dim finder As New GridFinder
            ' The finder and the grid sit on the same form; the finder searches the grid assigned
            ' to `Grilla`.
            frm.Controls.AddRange(New Control() {finder, dgv})
            dgv.DataSource = modEntities.ClsEnumerados.Instancia.Cuentas
            finder.Grilla = dgv
            ' `mostrarSiempre(True)` keeps the finder visible once the form is shown.
            finder.mostrarSiempre(True)
            Dialogos.Abrir(frm)
            Assert.True(finder.Visible)
            ' A text that matches no row returns -1.
            Assert.Equal(-1, finder.Buscar("NO EXISTE", 0))
            Dim primera = finder.Buscar("gastos", 0)
            Assert.Equal("GASTOS BANCARIOS", dgv.CurrentRow.Cells("descripcion").Value)
            ' Starting one row past the first match skips it and returns a later index, with the
            ' current row moved there.
            Dim siguiente = finder.Buscar("gastos", primera + 1)
            Assert.True(siguiente > primera)
            Assert.Equal("GASTOS GENERALES", dgv.CurrentRow.Cells("descripcion").Value)
        End Using
    End Sub
End Class
