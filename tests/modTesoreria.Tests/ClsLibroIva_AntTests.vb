Imports modEntities
Imports Xunit

Public Class ClsLibroIva_AntTests
    Inherits Base

    ''' <summary>
    ''' Inserts a journal line that is already reconciled (conciliado True), in currency 1 of branch
    ''' 1, with the gasto's comprobante; its date goes in vencimiento.
    ''' </summary>
    Private Function Linea(cuenta_id As Integer, debe As Decimal, haber As Decimal, proceso_id As Integer, fecha As Date) As libro_diario
        Dim ld As New libro_diario With {.cuenta_id = cuenta_id, .debe = debe, .haber = haber, .proceso_id = proceso_id, .vencimiento = fecha,
                                         .conciliado = True, .moneda_id = 1, .sucursal_id = 1, .comprobante = "0001-00000123"}
        ld.Insert(Sesion.getConn, Nothing)
        Return ld
    End Function

    <Fact>
    Public Sub CargaYConciliaElLibroIvaCompras()
        ' An expense of February 1995: 1000 net plus 210 of VAT; and 50 of VAT pending from January.
        Dim ent As New entidad With {.apellido = "PAPELERA NORTE"}
        ent.Insert(Sesion.getConn, Nothing)
        Dim prov As New proveedor With {.entidad_id = ent.id, .razon_social = "PAPELERA NORTE S.A."}
        prov.Insert(Sesion.getConn, Nothing)
        Dim proc As New proceso("GASTOS", "G A 0001-00000123", #2/10/1995#, "")
        proc.Insert(Sesion.getConn, Nothing)
        Call New gasto With {.proveedor_id = prov.id, .proceso_id = proc.id, .tipo = "A", .comprobante = "0001-00000123", .fecha = #2/10/1995#}.Insert(Sesion.getConn, Nothing)
        ' The three lines balance: 1000 net on 52201 plus 210 of VAT on 11301 in debe, against
        ' 1210 in haber on 21301.
        Linea(52201, 1000, 0, proc.id, #2/10/1995#)
        Dim iva = Linea(11301, 210, 0, proc.id, #2/10/1995#)
        Linea(21301, 0, 1210, proc.id, #2/10/1995#)
        Dim anterior As New proceso("GASTOS", "G A 0001-00000100", #1/5/1995#, "")
        anterior.Insert(Sesion.getConn, Nothing)
        ' This January VAT line has no libro_iva_linea, so it stays pending from before February.
        Linea(11301, 50, 0, anterior.id, #1/5/1995#)

        Dim cls As New ClsLibroIva_Ant
        cls.CargarLibroIvaLineas(#2/1/1995#, #2/28/1995#)
        ' pendienteAnt is only January's 50, while pendientePer holds February's 210 plus the
        ' carried 50, which gives 260. Nothing is reconciled yet.
        Assert.Equal(CDec(50), cls.pendienteAnt)
        Assert.Equal(CDec(260), cls.pendientePer)
        Assert.Equal(CDec(0), cls.conciliadoPer)

        ' One row per process: the expense with its net and VAT, and the pending one.
        Dim dgv As New DataGridView
        dgv.Columns.Add("colConcepto", "Concepto")
        dgv.Columns.Add("colTotal", "Total")
        ' LibroIvaSource builds one row per process and adds a grid column for each tax account,
        ' named colImpuesto_ followed by the account id.
        Dim tabla = cls.LibroIvaSource(dgv)
        Dim fila = tabla.Select("proceso_id = " & proc.id).Single()
        ' The voucher text puts "Fc" before the gasto's tipo and comprobante.
        Assert.Equal("Fc A 0001-00000123", fila("v_ivaComprob"))
        Assert.Equal("PAPELERA NORTE S.A.", fila("v_ivaNombre"))
        Assert.Equal(CDec(1000), CDec(fila("neto")))
        Assert.Equal(CDec(210), CDec(fila("v_IMP_11301")))
        Assert.Equal(CDec(1210), CDec(fila("total")))
        ' Pending VAT from earlier months is gathered in a single row with proceso_id 0.
        Assert.Equal("PENDIENTE DE OPERACIONES ANTERIORES", tabla.Select("proceso_id = 0").Single()("v_ivaComprob"))
        Assert.NotNull(dgv.Columns("colImpuesto_11301"))

        ' Reconciling February's VAT line enters it in the book of the period.
        cls.lstLibroDiario.Find(Function(x) x.id = iva.id).Libro_Iva_Linea.fechahora = ClsMain.FechaHora
        cls.CargarLibroIva(#2/1/1995#)
        cls.IniciarTrn()
        cls.PersistirConciliacionIva()
        cls.gettrn.Commit()
        ' Persisting creates the book of empresa 1 for the period that CargarLibroIva was given,
        ' and links the line to it for user 1.
        Dim libro = CInt(Valor("SELECT id FROM libro_iva WHERE empresa_id = 1 AND periodo = '1995-02-01'"))
        Assert.Equal(libro, CInt(Valor("SELECT libro_iva_id FROM libro_iva_linea WHERE libro_diario_id = @p0 AND usuario_id = 1", iva.id)))

        cls.CargarLibroIvaLineas(#2/1/1995#, #2/28/1995#)
        ' Once the line is reconciled, pending drops to 260 − 210 = 50, and the reconciled total
        ' becomes 210.
        Assert.Equal(CDec(50), cls.pendientePer)
        Assert.Equal(CDec(210), cls.conciliadoPer)
    End Sub
End Class
