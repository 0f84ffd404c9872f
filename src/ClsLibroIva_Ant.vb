' Loads purchase-VAT journal entries (libro_diario) for a date range, pairs each with its stored
' reconciliation line (libro_iva_linea), and turns them into a DataTable with one row per process
' for a DataGridView. CargarLibroIvaLineas must run first: it fills lstLibroDiario, links the
' lines, calls CargarOtrosDatos to fetch invoices, expenses, card settlements, processes and
' suppliers, and computes the pending and reconciled totals. LibroIvaSource then reads those
' cached lists through CargarDatosFijos and ColumnasCuentas. PersistirConciliacionIva writes the
' libro_iva header, changed dates and new reconciliation lines through getConn and gettrn. Option
' Compare Text makes string comparisons such as EstadoFila = "U" case-insensitive.
Option Compare Text
Imports modEntities
Imports modFunciones

Public Class ClsLibroIva_Ant
    Inherits modEntities.ClsMain
#Region "Properties"
    ''' <summary>
    ''' The getters below create an empty entity or list on first read, so reading these properties
    ''' never yields Nothing; assigning Nothing only makes the next read build a fresh one.
    ''' </summary>
    Private _LibroDiario As modEntities.libro_diario, _LibroIva As modEntities.libro_iva, _LibroIvaLinea As modEntities.libro_iva_linea

    Public Property LibroDiario As modEntities.libro_diario
        Set(value As modEntities.libro_diario)
            _LibroDiario = value
        End Set
        Get
            If _LibroDiario Is Nothing Then
                _LibroDiario = New modEntities.libro_diario
            End If
            Return _LibroDiario
        End Get
    End Property

    Public Property LibroIva As modEntities.libro_iva
        Set(value As modEntities.libro_iva)
            _LibroIva = value
        End Set
        Get
            If _LibroIva Is Nothing Then
                _LibroIva = New modEntities.libro_iva
            End If
            Return _LibroIva
        End Get
    End Property

    Public Property LibroIvaLinea As modEntities.libro_iva_linea
        Set(value As modEntities.libro_iva_linea)
            _LibroIvaLinea = value
        End Set
        Get
            If _LibroIvaLinea Is Nothing Then
                _LibroIvaLinea = New modEntities.libro_iva_linea
            End If
            Return _LibroIvaLinea
        End Get
    End Property

    ''' <summary>
    ''' lstLibroDiario holds the period's entries plus the earlier pending ones; lstLibroIvaLinea
    ''' holds the reconciliation lines already stored for the period.
    ''' </summary>
    Private _lstLibroDiario As List(Of modEntities.libro_diario)
    Private _lstLibroIvaLinea As List(Of modEntities.libro_iva_linea)
    Private _lstEntidad As List(Of modEntities.entidad)

    Public Property lstEntidad As List(Of modEntities.entidad)
        Get
            If _lstEntidad Is Nothing Then
                _lstEntidad = New List(Of modEntities.entidad)
            End If
            Return _lstEntidad
        End Get
        Set(value As List(Of modEntities.entidad))
            _lstEntidad = value
        End Set
    End Property

    Public Property lstLibroDiario As List(Of modEntities.libro_diario)
        Get
            If _lstLibroDiario Is Nothing Then
                _lstLibroDiario = New List(Of modEntities.libro_diario)
            End If
            Return _lstLibroDiario
        End Get
        Set(value As List(Of modEntities.libro_diario))
            _lstLibroDiario = value
        End Set
    End Property


    Public Property lstLibroIvaLinea As List(Of modEntities.libro_iva_linea)
        Get
            If _lstLibroIvaLinea Is Nothing Then
                _lstLibroIvaLinea = New List(Of modEntities.libro_iva_linea)
            End If
            Return _lstLibroIvaLinea
        End Get
        Set(value As List(Of modEntities.libro_iva_linea))
            _lstLibroIvaLinea = value
        End Set
    End Property


#End Region


#Region "Libro IVA"
    ''' <summary>
    ''' When periodo is omitted it keeps the Date default, so the periodo &lt;&gt; Nothing test
    ''' below is false and the earlier-pending total is measured from desde instead of from
    ''' FirstDay(periodo).
    ''' </summary>
    Public Sub CargarLibroIvaLineas(desde As Date, hasta As Date, Optional ByVal periodo As Date = Nothing)

        lstLibroDiario = modEntities.libro_diario.FillListIvaCompra(ClsVariablesSesion.Instancia.getConn, desde, hasta, False)
        lstLibroIvaLinea = modEntities.libro_iva_linea.FillListByFilterDiario(ClsVariablesSesion.Instancia.getConn, desde, hasta)

        ' Fetches entries dated from 1900-01-01 up to desde, with both trailing flags True, so
        ' that still-pending items from before the range join the grid.
        Dim lstLDPend As List(Of modEntities.libro_diario) = modEntities.libro_diario.FillListIvaCompra(getConn, CDate("1900-01-01 00:00:00"), desde, True, True)
        'Agrego los asientos pendientes de años anteriores
        For Each ld In lstLDPend
            ' Zeroing proceso_id puts every earlier pending entry into one grid row, labelled by
            ' CargarDatosFijos. Setting vencimiento to the day before desde sorts that row first.
            ' In PersistirConciliacionIva, date changes on these entries are not saved, since
            ' their fields no longer hold the stored values.
            ld.proceso_id = 0
            ld.vencimiento = desde.AddDays(-1)
            ld.comprobante = "Pendiente de operaciones anteriores"
        Next
        Me.lstLibroDiario.AddRange(lstLDPend)

        ' Each entry gets its stored line when one exists, or an empty new line otherwise. The
        ' totals at the end treat libro_diario_id = 0 as not yet reconciled. Find takes only the
        ' first matching line per entry.
        For Each ld In lstLibroDiario
            Dim lil As modEntities.libro_iva_linea = lstLibroIvaLinea.Find(Function(x) x.libro_diario_id = ld.id)
            If lil IsNot Nothing Then
                ld.Libro_Iva_Linea = lil
                lil.Libro_diario = ld
            Else
                ld.Libro_Iva_Linea = New modEntities.libro_iva_linea
            End If
        Next
        CargarOtrosDatos()

        Dim desdeaux As Date = desde
        If periodo <> Nothing Then
            desdeaux = FirstDay(periodo)
        End If
        ' Example: linked entries of 100 and 20 plus an unlinked one of 50 give pendientePer 50
        ' and conciliadoPer 120. The earlier-pending entries count here too, because they were
        ' added to lstLibroDiario.
        pendienteAnt = modEntities.libro_diario.getIvaCompraPendienteAFecha(getConn, desdeaux)
        pendientePer = Me.lstLibroDiario.FindAll(Function(x) x.Libro_Iva_Linea.libro_diario_id = 0).Sum(Function(x) x.v_Importe)
        conciliadoPer = Me.lstLibroDiario.FindAll(Function(x) x.Libro_Iva_Linea.libro_diario_id <> 0).Sum(Function(x) x.v_Importe)
    End Sub
    ''' <summary>
    ''' Loads related data in batches by the distinct process ids and wires it together in memory,
    ''' so building the grid needs no query per row. Process id 0 from the earlier-pending entries
    ''' is part of that id list. With an empty entry list nothing runs and the previously loaded
    ''' caches stay as they were.
    ''' </summary>
    Private Sub CargarOtrosDatos()
        If lstLibroDiario.Count > 0 Then
            Dim lstProcesoIds As List(Of Integer) = lstLibroDiario.Select(Function(l) l.proceso_id).Distinct.ToList
            lstLDGastos = modEntities.libro_diario.FillListNetoLibroCompras(getConn, lstProcesoIds, False)
            lstFacturas = modEntities.factura.FillListByProcesoIds(lstProcesoIds, getConn)
            Dim lstFacturaLinea As List(Of modEntities.factura_linea) = modEntities.factura_linea.FillListByFacturaIDS(lstFacturas.Select(Function(f) f.id).Distinct.ToList, getConn)
            Dim lstFacturaLineaPrecio As List(Of modEntities.factura_linea_precio) = modEntities.factura_linea_precio.FillListByFacturaLineaIDS(lstFacturaLinea.Select(Function(fl) fl.id).Distinct.ToList, getConn)
            Dim lstFacturaImpuesto As List(Of modEntities.factura_impuesto) = modEntities.factura_impuesto.FillListByFacturaIDS(lstFacturas.Select(Function(f) f.id).Distinct.ToList, getConn)
            ' Attaches each invoice's lines, their prices and its taxes, and points every line
            ' back to its invoice.
            For Each f In lstFacturas
                f.lst_FacturaLinea = lstFacturaLinea.FindAll(Function(x) x.factura_id = f.id)
                For Each fl In f.lst_FacturaLinea
                    fl.Factura = f
                    fl.lst_Factura_Linea_Precio = lstFacturaLineaPrecio.FindAll(Function(x) x.factura_linea_id = fl.id)
                Next
                Dim lstFI As List(Of modEntities.factura_impuesto) = lstFacturaImpuesto.FindAll(Function(x) x.factura_id = f.id)
                If lstFI IsNot Nothing Then
                    f.lst_FacturaImpuesto = lstFI
                Else
                    f.lst_FacturaImpuesto = New List(Of modEntities.factura_impuesto)
                End If

            Next
            lstGastos = modEntities.gasto.FillListByProcesoIds(lstProcesoIds, ClsVariablesSesion.Instancia.getConn)
            lstLiquidaciones = modEntities.tarjeta_liquidacion.FillListByProcesoIds(lstProcesoIds, getConn)
            lstProcesos = modEntities.proceso.FillListByProcesoIds(lstProcesoIds, getConn)
            ' Suppliers come from two sources, the invoice entity ids and the expense proveedor
            ' ids, so the same supplier can appear twice; lookups with Find use the first match.
            lstProveedores = modEntities.proveedor.FillListByEntidadIDS(lstFacturas.Select(Function(f) f.entidad_id).Distinct.ToList, getConn)
            Dim lstProveedAux As List(Of modEntities.proveedor) = modEntities.proveedor.FillListByIDS(lstGastos.Select(Function(g) g.proveedor_id).Distinct.ToList, ClsVariablesSesion.Instancia.getConn)
            lstProveedores.AddRange(lstProveedAux)
            lstEntidad = modEntities.entidad.FillListByEntidadIds(lstProveedores.Select(Function(pro) pro.entidad_id).Distinct.ToList, getConn)

            For Each prov In lstProveedores
                prov.Entidad = lstEntidad.Find(Function(x) x.id = prov.entidad_id)
            Next


        End If
    End Sub
    ''' <summary>
    ''' Replaces the current header with a new instance filled for the given period.
    ''' </summary>
    Public Sub CargarLibroIva(periodo As Date)
        LibroIva = New modEntities.libro_iva
        LibroIva.FillByPeriodo(getConn, periodo)
    End Sub

    ''' <summary>
    ''' The timestamp is taken once so that every line inserted in this call shares it. The header
    ''' is saved before the loop because each new line copies LibroIva.id.
    ''' </summary>
    Public Sub PersistirConciliacionIva()
        Dim fecha As Date = FechaHora
        LibroIva.empresa_id = ClsVariablesSesion.Instancia.Empresa.id
        If LibroIva.cierre <> CDate("1900-01-01 00:00:00") Then
            LibroIva.cierre = fecha
        End If
        LibroIva.InsertUpdate(getConn, gettrn)
        ' Selects entries the grid marked "U" (date edited) and entries whose line has a fechahora
        ' other than 1900-01-01 but no usuario_id yet, which are the lines this method stamps and
        ' inserts.
        For Each ld In lstLibroDiario.Where(Function(l) l.EstadoFila = "U" Or (l.Libro_Iva_Linea.fechahora <> CDate("1900-01-01 00:00:00") And l.Libro_Iva_Linea.usuario_id = 0)).ToList
            If ld.EstadoFila = "U" AndAlso ld.proceso_id <> 0 Then
                Dim obsLog As String = "MODIFICACION FECHA LIBRO DIARIO DESDE CONCILIACIÓN IVA COMPRA. Comprob:" & ld.comprobante & ". Nueva Fecha: " & ld.vencimiento & ". Usuario: " & CType(ClsVariablesSesion.Instancia.Usuario, modEntities.entidad).AyN
                Dim log As New modEntities.log("MODIFICACION LIBRO DIARIO", "libro_diario", ld.id, obsLog)
                log.Insert(getConn, gettrn)
                ' Copies the new due date to every loaded entry with the same process and account,
                ' this entry included, and updates each in the same transaction.
                For Each l In lstLibroDiario.FindAll(Function(x) x.proceso_id = ld.proceso_id And x.cuenta_id = ld.cuenta_id)
                    l.vencimiento = ld.vencimiento
                    l.Update(getConn, gettrn)
                Next
            End If
            ' Stamps the line with the shared time and the session user, and links it to its entry
            ' and to the header before inserting it.
            If ld.Libro_Iva_Linea.fechahora <> CDate("1900-01-01 00:00:00") And ld.Libro_Iva_Linea.usuario_id = 0 Then
                ld.Libro_Iva_Linea.fechahora = fecha
                ld.Libro_Iva_Linea.usuario_id = CType(ClsVariablesSesion.Instancia.Usuario, modEntities.entidad).id
                ld.Libro_Iva_Linea.libro_diario_id = ld.id
                ld.Libro_Iva_Linea.libro_iva_id = LibroIva.id
                ld.Libro_Iva_Linea.Insert(getConn, gettrn)
            End If
        Next
        LibroIva.lst_LibroIvaLinea = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Totals set by CargarLibroIvaLineas; they stay 0 until that has run.
    ''' </summary>
    Public pendienteAnt As Decimal = 0
    Public pendientePer As Decimal = 0
    Public conciliadoPer As Decimal = 0

#Region "Source Grilla IVA"
    ''' <summary>
    ''' Caches filled by CargarOtrosDatos and read by CargarDatosFijos; they start empty so building
    ''' the grid works before anything is loaded.
    ''' </summary>
    Dim lstFacturas As New List(Of modEntities.factura)
    Dim lstProveedores As New List(Of modEntities.proveedor)
    Dim lstGastos As New List(Of modEntities.gasto)
    Dim lstLiquidaciones As New List(Of modEntities.tarjeta_liquidacion)
    Dim lstProcesos As New List(Of modEntities.proceso)
    Dim lstLDGastos As New List(Of modEntities.libro_diario)
    Private lstLibroDiarioTodo As New List(Of modEntities.libro_diario)
    ''' <summary>
    ''' The same table is reused across calls: fixed columns are created once and rows are cleared
    ''' each time, while account columns added by ColumnasCuentas are never removed.
    ''' </summary>
    Private table As New DataTable
    ''' <summary>
    ''' Sorting by vencimiento before GroupBy keeps groups in order of first appearance, so rows
    ''' follow each process's earliest date and Group.First is its earliest entry. The progress bar
    ''' advances by group size and ends at lista.Count. The Finally block closes the progress form
    ''' even when a row fails.
    ''' </summary>
    Public Function LibroIvaSource(ByRef grilla As DataGridView, Optional lista As List(Of modEntities.libro_diario) = Nothing) As DataTable
        If table.Columns.Count = 0 Then
            CrearColumnasFijas()
        End If
        table.Rows.Clear()
        If lista Is Nothing Then lista = lstLibroDiario

        Dim mframe As Form
        Dim pb As New ProgressBar
        Dim la As New Label
        mframe = FuncUtiles.FormularioProgreso(pb, la)
        pb.Value = 0
        pb.Maximum = lista.Count
        mframe.Show()
        Try

        For Each agrupado In lista.OrderBy(Function(lin) lin.vencimiento) _
                         .GroupBy(Function(lin) lin.proceso_id, Function(proceso_id, b) New With {proceso_id, .Group = b}).ToList
            Dim r As DataRow = table.NewRow
            CargarDatosFijos(agrupado.Group.First, r)
            ColumnasCuentas(grilla, r, agrupado.Group.ToList)

            ' Example: an invoice with gross 1000 and VAT entries of 210 and 30 gives total 1240.
            r("total") = r("neto") + agrupado.Group.ToList.Sum(Function(x) x.v_Importe)
            table.Rows.Add(r)
            pb.Value += agrupado.Group.Count
        Next
        Finally
            mframe.Close()
            mframe.Dispose()
        End Try
        Return table
    End Function

    Private Sub CrearColumnasFijas()
        table.Columns.Add("proceso_id", GetType(Integer))
        table.Columns.Add("vencimiento", GetType(Date))
        table.Columns.Add("v_concepto", GetType(String))
        table.Columns.Add("fechahora", GetType(Date))
        table.Columns.Add("usuario_id", GetType(Integer))
        table.Columns.Add("v_ivaComprob", GetType(String))
        table.Columns.Add("v_ivaNombre", GetType(String))
        table.Columns.Add("neto", GetType(Decimal))
        table.Columns.Add("total", GetType(Decimal))
    End Sub
    ''' <summary>
    ''' Fills the fixed columns from the group's first entry. The label and name source is chosen in
    ''' this order: process 0 gets a fixed label, then invoice, then card settlement, then expense,
    ''' then the process category with the entry's own name.
    ''' </summary>
    Private Sub CargarDatosFijos(ld As modEntities.libro_diario, r As DataRow)
        r("proceso_id") = ld.proceso_id
        r("vencimiento") = ld.vencimiento
        r("v_concepto") = ld.comprobante
        r("fechahora") = ld.Libro_Iva_Linea.fechahora
        r("usuario_id") = ld.Libro_Iva_Linea.usuario_id
        ' neto starts at 0, so a row whose process has no invoice and no expense journal entries
        ' shows 0 and its total is just the sum of its entries.
        r("neto") = 0
        If ld.proceso_id = 0 Then
            r("v_ivaComprob") = "PENDIENTE DE OPERACIONES ANTERIORES"
        Else
            Dim fact As modEntities.factura = lstFacturas.Find(Function(x) x.proceso_id = ld.proceso_id)
            If fact IsNot Nothing Then
                r("v_ivaComprob") = fact.v_PrefijoTipoNro
                ' Also sets the entry's Entidad from the matching supplier so later code can use
                ' it.
                ld.Entidad = lstProveedores.Find(Function(x) x.entidad_id = fact.entidad_id).Entidad
                r("v_ivaNombre") = lstProveedores.Find(Function(x) x.entidad_id = fact.entidad_id).razon_social
                r("neto") = fact.v_TotalFacturaBruto
            Else
                ' Without an invoice, neto is debe minus haber over the expense entries of that
                ' process; entries of 500/0 and 0/100 give 400.
                r("neto") = lstLDGastos.FindAll(Function(x) x.proceso_id = ld.proceso_id).Sum(Function(x) x.debe - x.haber)
                Dim lt As modEntities.tarjeta_liquidacion = lstLiquidaciones.Find(Function(x) x.proceso_id = ld.proceso_id)
                If lt IsNot Nothing Then
                    r("v_ivaComprob") = "Liq " & lt.nro_liquidacion
                    r("v_ivaNombre") = lt.Tarjeta.nombre
                Else
                    Dim g As modEntities.gasto = lstGastos.Find(Function(x) x.proceso_id = ld.proceso_id)
                    If g IsNot Nothing Then
                        r("v_ivaComprob") = "Fc " & g.tipo & " " & g.comprobante
                        ld.Entidad = lstProveedores.Find(Function(x) x.id = g.proveedor_id).Entidad
                        r("v_ivaNombre") = lstProveedores.Find(Function(x) x.id = g.proveedor_id).razon_social
                    Else
                        Dim proc As modEntities.proceso = lstProcesos.Find(Function(x) x.id = ld.proceso_id)
                        If proc IsNot Nothing Then
                            r("v_ivaComprob") = proc.v_CategoriaNombre
                        End If
                        r("v_ivaNombre") = ld.vEntidadAyN
                    End If
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Groups the entries of one process by account (Key fields make the anonymous key compare by
    ''' value), sums v_Importe per account and takes the account object from the group's first entry
    ''' for the header text.
    ''' </summary>
    Public Sub ColumnasCuentas(ByRef grilla As DataGridView, ByRef r As DataRow, lstLD As List(Of modEntities.libro_diario))
        'Columnas de Impuestos - Centros de Costos 
        Dim strCuenta As String

        For Each cc In lstLD.GroupBy(Function(l) New With {Key l.proceso_id, Key l.cuenta_id},
                            Function(b, c) New With {b.proceso_id,
                                                     b.cuenta_id,
                                                     .importe = c.Sum(Function(l) l.v_Importe),
                                                     .Group = c}).Select(Function(b) New With {b.importe, b.cuenta_id, b.proceso_id, .Cuenta = b.Group.First.Cuenta}).ToList
            ' For cuenta_id 42 this gives table column v_IMP_42 and grid column colImpuesto_42
            ' bound to it; each is added only once across rows and calls.
            strCuenta = cc.cuenta_id.ToString
            If table.Columns.IndexOf("v_IMP_" & strCuenta) < 0 Then table.Columns.Add("v_IMP_" & strCuenta, GetType(Decimal))
            Dim colImp1 As New DataGridViewColumn
            With colImp1
                .DataPropertyName = "v_IMP_" & strCuenta
                .HeaderText = cc.Cuenta.descripcion
                .Name = "colImpuesto_" & strCuenta
                ' The cell template is copied from grid column 1, so the grid needs at least two
                ' columns before this runs.
                .CellTemplate = grilla.Columns(1).CellTemplate
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .DefaultCellStyle = grilla.DefaultCellStyle
            End With
            ' New account columns are inserted just before the grid's last column. Rows of
            ' processes without that account keep DBNull in it.
            If grilla.Columns(colImp1.Name) Is Nothing Then grilla.Columns.Insert(grilla.ColumnCount - 1, colImp1)
            r.Item("v_IMP_" & strCuenta) = cc.importe
        Next

    End Sub

#End Region

End Class
