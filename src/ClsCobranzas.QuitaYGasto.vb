' Adds discount ("quita") and expense entries to the current receipt. AgregarQuitaInteres first
' totals the receipt's lines by account group: interest, IVA, punitive, capital, expenses and
' social fee. It then asks for a discount amount, needing the AUMENTAR QUITA permission above the
' limit, and removes earlier discount lines. It spreads the amount over the remaining lines,
' building one negative journal entry per discount account. AgregarGasto prompts for one expense
' amount on a configured account; both methods hand their entries to AgregarCuotaARecibo.
Imports System.Windows.Forms
Imports modEntities
Imports modFunciones
Imports modPermisos

Partial Public Class ClsCobranzas

    Inherits ClsMain

    Public Sub AgregarQuitaInteres()
        ' Interest, IVA and capital account ids are collected from every economic-aid type and
        ' de-duplicated per list.
        Dim intereses As List(Of Integer) = ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Select(Function(x) x.cuenta_interes_id).Distinct.ToList
        Dim iva As List(Of Integer) = ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Select(Function(x) x.cuenta_iva_id).Distinct.ToList
        Dim capitales As List(Of Integer) = ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Select(Function(x) x.cuenta_capital_id).Distinct.ToList
        ' The three expense columns are merged into one list and de-duplicated together
        ' afterwards.
        Dim gastos As List(Of Integer) = ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Select(Function(x) x.cuenta_gasto_cuota_fijo_id).ToList
        gastos.AddRange(ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Select(Function(x) x.cuenta_gasto_cuota_porc_id))
        gastos.AddRange(ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Select(Function(x) x.cuenta_iva_gastos_cuota_id))
        gastos = gastos.Distinct.ToList()
        ' Both values are strings with numeric defaults and are compared against each line's
        ' account id below.
        Dim puniCta As String = parametro.GetValor("CUENTA INTERES PUNITORIO", 11410004, "Cuenta contable para el devengamiento de intereses punitorios")
        Dim soc As String = parametro.GetValor("CUENTA CUOTA SOCIAL", 11410005, "Cuenta contable en la que se devenga la cuota social")
        Dim vInteres As Decimal = 0
        Dim vInteresNoVto As Decimal = 0
        Dim vIva As Decimal = 0
        Dim vIvaNoVto As Decimal = 0
        Dim vPunito As Decimal = 0
        Dim vCapi As Decimal = 0
        Dim vGastos As Decimal = 0
        Dim vCs As Decimal = 0
        ' Each line adds to at most one bucket, tested in this order, so an account found in
        ' several lists counts only for the first. Interest and IVA lines dated today or later go
        ' to vInteres/vIva, earlier ones to the NoVto totals.
        For Each l In Recibo.lst_ReciboLinea
            If intereses.Contains(l.cuenta_id) Then
                If l.vencimiento.Date >= FechaHoy Then
                    vInteres += l.importe
                Else
                    vInteresNoVto += l.importe
                End If
            ElseIf iva.Contains(l.cuenta_id) Then
                If l.vencimiento.Date >= FechaHoy Then
                    vIva += l.importe
                Else
                    vIvaNoVto += l.importe
                End If
            ElseIf l.cuenta_id = puniCta Then
                vPunito += l.importe
            ElseIf capitales.Contains(l.cuenta_id) Then
                vCapi += l.importe
            ElseIf gastos.Contains(l.cuenta_id) Then
                vGastos += l.importe
            ElseIf soc = l.cuenta_id Then
                vCs += l.importe
            End If
        Next

        ' These six accounts mark discount lines from a previous run; their sum feeds the
        ' suggestion, and they are removed before new ones are built.
        Dim quitasCta As String = parametro.GetValor("CUENTA BONIFICACION POR QUITA DE INTERES", 41400001, "")
        Dim quitasIva As String = parametro.GetValor("CUENTA BONIFICACION POR QUITA DE IVA", 41400002, "")
        Dim quitaPuni As String = parametro.GetValor("CUENTA BONIFICACION POR QUITA DE PUNITORIO", 41400003, "")
        Dim quitasCapi As String = parametro.GetValor("CUENTA BONIFICACION POR QUITA DE CAPITAL", 41400004, "")
        Dim quitasGas As String = parametro.GetValor("CUENTA BONIFICACION POR QUITA DE GASTOS", 41400005, "")
        Dim quitasCs As String = parametro.GetValor("CUENTA BONIFICACION POR QUITA DE CUOTA SOCIAL", 41400006, "")
        Dim lstCuentasQuita As New List(Of Integer)
        lstCuentasQuita.Add(quitasCta)
        lstCuentasQuita.Add(quitasIva)
        lstCuentasQuita.Add(quitaPuni)
        lstCuentasQuita.Add(quitasCapi)
        lstCuentasQuita.Add(quitasGas)
        lstCuentasQuita.Add(quitasCs)
        Dim vQuitas = Recibo.lst_ReciboLinea.FindAll(Function(x) lstCuentasQuita.Contains(x.cuenta_id)).Sum(Function(x) x.importe)
        ' Only interest and IVA dated today or later form the limit allowed without authorization,
        ' while the total covers every bucket and bounds the input. Example: interest 100, IVA 21
        ' and capital 500 give a limit of 121 and a total of 621.
        Dim vQuitaMax As Decimal = vInteres + vIva
        Dim vTotalDeuda = vQuitaMax + vInteresNoVto + vIvaNoVto + vPunito + vCapi + vGastos + vCs
        ' No recognised line carries an amount, so there is nothing to discount.
        If vTotalDeuda = 0 Then
            MessageBox.Show("No hay valores para realizar la quita.", "Atención")
            Exit Sub
        End If
        ' An existing discount is suggested back as a positive amount (a sum of -50 suggests 50);
        ' otherwise the limit is suggested.
        Dim vValSugerido = Math.Round(If(vQuitas <> 0, vQuitas * -1, vQuitaMax), 2)
        Dim frm As New FrmIngresar("Indique la quita de interés (máximo " & Math.Round(vQuitaMax, 2) & "):", "Monto", vValSugerido, "D"c, Math.Round(vTotalDeuda, 2), True, True)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim primeraVez As Boolean = True
            ' primeraVez forces the check at least once even when the limit starts at zero.
            ' Granting the permission sets the limit to 0 and clears primeraVez, which ends the
            ' loop; refusing re-prompts, and cancelling leaves the receipt unchanged.
            While Math.Round(CDec(frm.Tag), 2) > Math.Round(vQuitaMax, 2) And (vQuitaMax <> 0 Or primeraVez)
                MessageBox.Show("Para cargar una quita superior a " & Math.Round(vQuitaMax, 2) & " se requiere autorización.", "Atención")
                If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "AUMENTAR QUITA", True, "", "Creado dinamicamente, agregar descripcion") Then
                    primeraVez = False
                    vQuitaMax = 0
                Else
                    frm = New FrmIngresar("Indique la quita de interés (máximo " & Math.Round(vQuitaMax, 2) & "):", "Monto", vValSugerido, "D"c, vTotalDeuda, True, True)
                    If Not frm.ShowDialog = Windows.Forms.DialogResult.OK Then Exit Sub
                End If
            End While
            ' Old discount lines are dropped first so the new discount replaces them rather than
            ' adding to them, and so they are not discounted themselves.
            Recibo.lst_ReciboLinea.RemoveAll(Function(x) lstCuentasQuita.Contains(x.cuenta_id))
            Dim vQuitar = CDec(frm.Tag)
            Dim lstLd As New List(Of libro_diario)
            ' First pass covers lines due today or later, latest due date first, then highest
            ' cuota. Each matched line absorbs min(remaining, importe). With 100 to apply and
            ' lines of 60 and 80, the entries get 60 and 40 and the loop stops.
            For Each linea In Recibo.lst_ReciboLinea.Where(Function(l) l.vencimiento.Date >= FechaHoy.Date).OrderByDescending(Function(l) l.vencimiento).ThenByDescending(Function(l) l.cuota).ToList
                Dim esP As Integer = 0
                Dim grupo = ""
                If intereses.Contains(linea.cuenta_id) Then
                    esP = quitasCta
                    grupo = "Quita de Interés"
                ElseIf iva.Contains(linea.cuenta_id) Then
                    esP = quitasIva
                    grupo = "Quita de Iva"
                ElseIf puniCta.Contains(linea.cuenta_id) Then
                    esP = quitaPuni
                    grupo = "Quita de Punitorio"
                ElseIf capitales.Contains(linea.cuenta_id) Then
                    esP = quitasCapi
                    grupo = "Quita de Capital"
                ElseIf gastos.Contains(linea.cuenta_id) Then
                    esP = quitasGas
                    grupo = "Quita de Gasto"
                ElseIf soc = linea.cuenta_id Then
                    esP = quitasCs
                    grupo = "Quita de Cuota Societaria"
                End If
                ' A line matching no bucket leaves esP at 0 and absorbs nothing.
                If esP <> 0 Then
                    ' Entries are shared per discount account, so several lines of the same group
                    ' add into one entry.
                    Dim ld = lstLd.Find(Function(x) x.cuenta_id = esP)
                    If ld Is Nothing Then
                        ld = New libro_diario
                        lstLd.Add(ld)
                    End If
                    ld.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    ld.cuenta_id = esP
                    ld.moneda_id = ld.Cuenta.moneda_id
                    ld.vencimiento = FechaHoy
                    ld.comprobante = grupo
                    Dim vQ = If(vQuitar >= linea.importe, linea.importe, vQuitar)
                    ' Amounts accumulate as negative debe.
                    ld.debe += vQ * -1
                    vQuitar -= vQ
                End If
                If vQuitar <= 0 Then Exit For
            Next
            ' Any amount left after the first pass spills onto overdue lines.
            If vQuitar > 0 Then
                ' Overdue lines are ordered with punitive lines last, then by latest due date and
                ' highest cuota. Punitive charges are therefore discounted only after every other
                ' overdue line.
                For Each linea In Recibo.lst_ReciboLinea.Where(Function(l) l.vencimiento.Date < FechaHoy.Date).Select(Function(l) New With {l, .esPunit = If(puniCta.Contains(l.cuenta_id), 1, 0)}).OrderBy(Function(b) b.esPunit).ThenByDescending(Function(b) b.l.vencimiento).ThenByDescending(Function(b) b.l.cuota).Select(Function(b) b.l).ToList
                    Dim esP As Integer = 0
                    Dim grupo = ""
                    If intereses.Contains(linea.cuenta_id) Then
                        esP = quitasCta
                        grupo = "Quita de Interés"
                    ElseIf iva.Contains(linea.cuenta_id) Then
                        esP = quitasIva
                        grupo = "Quita de Iva"
                    ElseIf puniCta.Contains(linea.cuenta_id) Then
                        esP = quitaPuni
                        grupo = "Quita de Punitorio"
                    ElseIf capitales.Contains(linea.cuenta_id) Then
                        esP = quitasCapi
                        grupo = "Quita de Capital"
                    ElseIf gastos.Contains(linea.cuenta_id) Then
                        esP = quitasGas
                        grupo = "Quita de Gasto"
                    ElseIf soc = linea.cuenta_id Then
                        esP = quitasCs
                        grupo = "Quita de Cuota Societaria"
                    End If
                    If esP <> 0 Then
                        Dim ld = lstLd.Find(Function(x) x.cuenta_id = esP)
                        If ld Is Nothing Then
                            ld = New libro_diario
                            lstLd.Add(ld)
                        End If
                        ld.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                        ld.cuenta_id = esP
                        ld.moneda_id = ld.Cuenta.moneda_id
                        ld.vencimiento = FechaHoy
                        ld.comprobante = grupo
                        Dim vQ = If(vQuitar >= linea.importe, linea.importe, vQuitar)
                        ld.debe += vQ * -1
                        vQuitar -= vQ
                    End If
                    If vQuitar <= 0 Then Exit For
                Next
            End If
            ' Each entry is passed while its debe is still negative; the sign is flipped only
            ' after the call returns.
            For Each ld In lstLd
                Me.AgregarCuotaARecibo(ld)
                ld.debe *= -1
            Next
        End If

    End Sub
    Public Sub AgregarGasto()
        ' An unset parameter defaults to an empty string, which fails IsNumeric and stops with an
        ' error.
        Dim cuentaGastos = parametro.GetValor("CUENTA GASTOS POR PRESTAMOS", "", "")
        If Not IsNumeric(cuentaGastos) Then
            MessageBox.Show("Falta configurar el parametro CUENTA GASTOS POR PRESTAMOS", "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The dialog starts at 0 with 0 as its limit argument; on OK, Tag holds the entered
        ' amount.
        Dim frm As New FrmIngresar("Ingrese el monto del gasto", "Monto", 0, "D"c, 0D, True, True)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Builds one entry dated today, with debe set to the entered amount and the currency
            ' taken from the expense account.
            Dim ld = New libro_diario
            ld.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            ld.debe = frm.Tag
            ld.vencimiento = FechaHoy
            ld.comprobante = "Gasto"
            ld.cuenta_id = cuentaGastos
            ld.moneda_id = ld.Cuenta.moneda_id
            Me.AgregarCuotaARecibo(ld)
        End If
    End Sub


End Class
