Imports modEntities
Imports Xunit

''' <summary>
''' Tests of the note-picking dialog DlgBilletes, used alone and as FrmBilletes opens it, each
''' working on dollar notes the test inserts itself.
''' </summary>
Public Class DlgBilletesTests
    Inherits Base

    ''' <summary>A dollar note in stock in branch 1 (its last movement an INGRESO).</summary>
    Private Function Nota(denominacion As Decimal) As billete
        ' The serial comes from Unico with its spaces removed, so each note the tests insert has
        ' its own serial.
        Dim b As New billete With {.nro_serie = Unico("US").Replace(" ", ""), .denominacion = denominacion, .moneda_id = 2}
        b.Insert(Sesion.getConn, Nothing)
        ' The movement is inserted after the note's Insert, because it needs the id that Insert
        ' gave the note.
        Dim m As New billete_movimiento With {.tipo = "INGRESO", .sucursal_id = 1, .billete_id = b.id}
        m.Insert(Sesion.getConn, Nothing)
        Return b
    End Function

    Private Shared Sub Elegir(dlg As DlgBilletes, ParamArray ids As Integer())
        For Each r As DataGridViewRow In dlg.dgvBilletes.Rows
            ' Every row is set, not only the chosen ones, so a row selected earlier is cleared. A
            ' row not bound to a billete would make the cast fail.
            r.Selected = ids.Contains(CType(r.DataBoundItem, billete).id)
        Next
        dlg.btnAceptar.PerformClick()
    End Sub

    <Fact>
    Public Sub NoSeElijenBilletesPorMasQueElImporte()
        ' The three notes add up to 100 + 100 + 50 = 250, which is above the 200 the dialog is
        ' given below.
        Dim n1 = Nota(100), n2 = Nota(100), n3 = Nota(50)
        Dim dlg = Dialogos.Abrir(New DlgBilletes(Sesion, 200, moneda.FillById(2, Sesion.getConn), Nothing))
        ' The dialog is already open at this point, so Dialogos counts it as open before it and
        ' leaves it alone. The only form it answers is the MessageBox, with OK.
        Using d As New Dialogos(DialogResult.OK)
            Elegir(dlg, n1.id, n2.id, n3.id)
            Assert.Contains("no puede ser superior", d.Mensajes.Single())
        End Using
        Assert.NotEqual(DialogResult.OK, dlg.DialogResult)
        dlg.Close()
    End Sub

    <Fact>
    Public Sub LaGrillaMuestraLosBilletesAlAbrir()
        Dim n1 = Nota(50)
        Dim dlg = Dialogos.Abrir(New DlgBilletes(Sesion, 0, moneda.FillById(2, Sesion.getConn), Nothing))
        ' First throws if the new note is not listed, so finding the row is itself part of the
        ' check.
        Dim fila = dlg.dgvBilletes.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, billete).id = n1.id)
        Assert.Equal(n1.nro_serie, fila.Cells(dlg.NroSerie.Index).FormattedValue)
        dlg.Close()
    End Sub

    <Fact>
    Public Sub EligeBilletesEnExistenciaDesdeFrmBilletes()
        Dim n1 = Nota(100), n2 = Nota(100)
        Dim frm = Dialogos.Abrir(New FrmBilletes(moneda.FillById(2, Sesion.getConn), 200, Nothing, True, Sesion, False))
        ' The Action works the DlgBilletes that the link opens. Two notes of 100 make exactly the
        ' 200 that FrmBilletes was given.
        Using New Dialogos(New Action(Of Form)(Sub(f) Elegir(CType(f, DlgBilletes), n1.id, n2.id)))
            Clic(frm.lklBuscarBilletes)
        End Using
        frm.btnAceptar.PerformClick()
        Assert.Equal(DialogResult.OK, frm.DialogResult)
        Dim lst = CType(frm.Tag, List(Of billete))
        ' Both sides are sorted, so the order of the notes in Tag does not matter.
        Assert.Equal({n1.id, n2.id}.OrderBy(Function(x) x), lst.Select(Function(b) b.id).OrderBy(Function(x) x))
    End Sub
End Class
