Option Compare Text

Imports modEntities
Imports modEstilos
Imports modFunciones

''' <summary>
''' Picks third-party cheques: those in cartera in the session's branch (and caja), or those
''' deposited into a bank account. The cheques passed in are left out. Aceptar returns in Tag the
''' cheque chosen, or a List(Of cheque) when several are.
''' </summary>
Public Class DlgCheque
    ''' <summary>
    ''' Cls holds the search results (lst_Cheques) and the cheques to leave out (lstBlkCheque),
    ''' which Buscar reads.
    ''' </summary>
    Private ReadOnly Cls As New ClsCheque
    ''' <summary>
    ''' Nothing means no filter on reconciliation; only the second constructor gives it a value.
    ''' </summary>
    Private ReadOnly conciliado As Boolean?
    ''' <summary>
    ''' When set, Buscar looks for deposited cheques instead of cheques in cartera; only the third
    ''' constructor sets it.
    ''' </summary>
    Private ReadOnly cuentaDeposito As banco_sucursal_cuenta
    ''' <summary>
    ''' Both defaults of True are what the first constructor uses, since it sets neither flag.
    ''' </summary>
    Private ReadOnly multiSeleccion As Boolean = True
    Private ReadOnly soloTerceros As Boolean = True
    Private ReadOnly verRechazados As Boolean
    Private ReadOnly ocultarTotales As Boolean
    Private lstCheques As New List(Of cheque)

    ''' <summary>The cheques in cartera, but those given.</summary>
    Public Sub New(lstExcluidos As List(Of cheque))
        InitializeComponent()
        Excluir(lstExcluidos)
    End Sub

    ''' <summary>The cheques in cartera whose entry was in the books conciliado (or not), but those given.</summary>
    Public Sub New(conciliado As Boolean, lstExcluidos As List(Of cheque), multiSeleccion As Boolean, soloTerceros As Boolean,
                   verRechazados As Boolean, ocultarTotales As Boolean)
        InitializeComponent()
        Me.conciliado = conciliado
        Me.multiSeleccion = multiSeleccion
        Me.soloTerceros = soloTerceros
        Me.verRechazados = verRechazados
        Me.ocultarTotales = ocultarTotales
        Excluir(lstExcluidos)
    End Sub

    ''' <summary>The cheques deposited into the bank account and no longer in cartera, but those given.</summary>
    Public Sub New(cuenta As banco_sucursal_cuenta, lstExcluidos As List(Of cheque), multiSeleccion As Boolean, soloTerceros As Boolean,
                   verRechazados As Boolean, clsVarSes As ClsVariablesSesion)
        InitializeComponent()
        ' A session passed in replaces the shared instance for every later user of
        ' ClsVariablesSesion.Instancia, not just this dialog.
        If clsVarSes IsNot Nothing Then ClsVariablesSesion.Instancia = clsVarSes
        ' A Nothing account still becomes an object, so the deposited-cheque branch is chosen
        ' anyway.
        cuentaDeposito = If(cuenta, New banco_sucursal_cuenta)
        Me.multiSeleccion = multiSeleccion
        Me.soloTerceros = soloTerceros
        Me.verRechazados = verRechazados
        Excluir(lstExcluidos)
    End Sub

    Private Sub Excluir(lstExcluidos As List(Of cheque))
        ' Only non-null cheques with an id above zero are kept, because exclusion is matched by
        ' id. A Nothing list leaves lstBlkCheque as ClsCheque has it.
        If lstExcluidos IsNot Nothing Then Cls.lstBlkCheque = lstExcluidos.Where(Function(c) c IsNot Nothing AndAlso c.id > 0).ToList
    End Sub

    Private Sub DlgCheque_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        ' With MultiSelect off, at most one row can be selected, so Aceptar returns a single
        ' cheque.
        dgvCheques.MultiSelect = multiSeleccion
        lblTotal.Visible = Not ocultarTotales
        Buscar()
        ' Bound once the source has its rows, so that the columns find their properties.
        dgvCheques.DataSource = bgsCheques
    End Sub

    Private Sub Buscar()
        Dim pertenece = If(soloTerceros, "TERCERO", "")
        ' Nothing means no filter on rejection. When verRechazados is False, rejected cheques are
        ' left out.
        Dim rechazados As Boolean? = If(verRechazados, Nothing, CType(False, Boolean?))
        If cuentaDeposito Is Nothing Then
            Cls.BuscarCheques(pertenece, "", Rechazados:=rechazados, enCartera:=True)
            lstCheques = Cls.lst_Cheques
            ' The reconciliation filter is applied after the search, on vConciliado.
            If conciliado.HasValue Then lstCheques = lstCheques.FindAll(Function(c) c.vConciliado = conciliado.Value)
        Else
            ' The cheques out of cartera whose last movement belongs to an operation into the account.
            lstCheques = cheque.FillListByFiltros(Date.MinValue, Date.MaxValue, False, pertenece, 0, 0, rechazados, 0, 0, "", False, Nothing, 0, False).
                FindAll(Function(c) Not Cls.lstBlkCheque.Exists(Function(b) b.id = c.id))
            ' The relations are loaded before the filter below reads each cheque's
            ' vUltimoMovimiento.
            cheque.CargarRelaciones(lstCheques, Cls.getConn)
            lstCheques = lstCheques.FindAll(Function(c)
                                                ' A cheque whose last movement has no bank operation
                                                ' (id 0) is dropped. Otherwise the operation is read
                                                ' from the database, once per cheque, and the cheque
                                                ' is kept only if the operation's destination
                                                ' account is cuentaDeposito.
                                                Dim bo_id = c.vUltimoMovimiento.banco_operacion_id
                                                If bo_id = 0 Then Return False
                                                Dim bo = banco_operacion.FillById(bo_id, Cls.getConn)
                                                Return bo IsNot Nothing AndAlso bo.banco_sucursal_cuenta_destino_id = cuentaDeposito.id
                                            End Function)
        End If
        Filtrar()
    End Sub

    Private Sub Filtrar()
        Dim texto = txtBuscar.Text.Trim
        ' Empty text shows every cheque. Otherwise the words are looked for in the number, bank,
        ' holder and payee joined by spaces.
        bgsCheques.DataSource = lstCheques.FindAll(Function(c) texto = "" OrElse
                                                       FuncUtiles.ContienePalabras(c.nro_cheque & " " & c.banco & " " & c.titular_cuenta & " " & c.paguese_a, texto))
        ' No row stays highlighted after filtering. The total can still count the current row,
        ' because Seleccionados falls back to it.
        dgvCheques.ClearSelection()
        MostrarTotal()
    End Sub

    Private Function Seleccionados() As List(Of cheque)
        ' Ordering by row index returns the cheques in grid order, not in the order they were
        ' clicked.
        Dim lst = dgvCheques.SelectedRows.Cast(Of DataGridViewRow).OrderBy(Function(r) r.Index).Select(Function(r) CType(r.DataBoundItem, cheque)).ToList
        ' With no highlighted row, the current row counts as the selection, so a single click is
        ' enough.
        If lst.Count = 0 AndAlso dgvCheques.CurrentRow IsNot Nothing Then lst.Add(CType(dgvCheques.CurrentRow.DataBoundItem, cheque))
        Return lst
    End Function

    Private Sub MostrarTotal()
        Dim lst = Seleccionados()
        ' For example, cheques of 1000 and 250.5 show "Seleccionados: 2", with the total 1250.50
        ' written with two decimals.
        lblTotal.Text = "Seleccionados: " & lst.Count & "   Total: " & lst.Sum(Function(c) c.importe).ToString("N2")
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        Filtrar()
    End Sub

    Private Sub dgvCheques_SelectionChanged(sender As Object, e As EventArgs) Handles dgvCheques.SelectionChanged
        MostrarTotal()
    End Sub

    Private Sub dgvCheques_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCheques.CellDoubleClick
        ' A double click goes through the same check as Aceptar.
        If e.RowIndex >= 0 Then btnAceptar.PerformClick()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Dim lst = Seleccionados()
        If lst.Count = 0 Then
            MessageBox.Show("Seleccione al menos un cheque.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' Callers must check Tag's type: it holds one cheque for one selection and a List(Of
        ' cheque) for more.
        If lst.Count = 1 Then
            Tag = lst(0)
        Else
            Tag = lst
        End If
        ' Setting DialogResult closes the modal dialog.
        DialogResult = DialogResult.OK
    End Sub
End Class
