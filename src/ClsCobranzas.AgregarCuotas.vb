' Turns pending ledger entries (libro_diario) into lines of the current receipt or, for
' refinancing, into lines of the current invoice. Both paths keep the source entry on the new line
' through libro_diario_tmp and add it to lst_LibroDiarioBlack. Receipt lines get a description
' chosen by the entry's origin: an invoice, the social fee account, a loan, a penalty account, or
' a plain balance. Option Compare Text makes string comparisons here case-insensitive, including
' the "REFINANCIACION" service lookup.
Option Compare Text

Imports modEntities
Imports modFunciones

Partial Public Class ClsCobranzas
    Inherits ClsMain

    ''' <summary>
    ''' Wraps the single entry in a list so the one-entry case runs exactly the same logic as
    ''' AgregarCuotasARecibo.
    ''' </summary>
    Public Sub AgregarCuotaARecibo(ByVal ld As libro_diario)
        Dim lst As New List(Of libro_diario)
        lst.Add(ld)
        AgregarCuotasARecibo(lst)
    End Sub
    ''' <summary>
    ''' A Nothing list or Nothing entries are skipped silently; each other entry produces one
    ''' recibo_linea appended to Recibo.lst_ReciboLinea.
    ''' </summary>
    Public Sub AgregarCuotasARecibo(ByVal lstLibroDiario As List(Of libro_diario))
        If lstLibroDiario IsNot Nothing Then
            For Each ld As libro_diario In lstLibroDiario
                If ld IsNot Nothing Then
                    Dim c_bonificacion_id As String

                    Dim rl As New recibo_linea
                    ' An entry linked to an invoice (id greater than zero) shows the invoice type
                    ' and number as its voucher; otherwise the entry's own comprobante is used.
                    If ld.Proceso.Factura.id > 0 Then
                        rl.comprobante = ld.Proceso.Factura.tipo & " " & ld.Proceso.Factura.nro_factura
                    Else
                        rl.comprobante = ld.comprobante
                    End If
                    rl.cuenta_id = ld.cuenta_id
                    rl.cuota = ld.cuota
                    rl.moneda_id = ld.moneda_id
                    rl.importe = ld.v_Importe
                    rl.vencimiento = ld.vencimiento
                    ' These parameters are read again for every entry; "0" is the value used when
                    ' the parameter is not set.
                    Dim c_gastosxp_id As String = parametro.GetValor("CUENTA GASTOS POR PRESTAMOS", "0", "CUENTA GASTOS POR PRESTAMOS")
                    c_bonificacion_id = parametro.GetValor("CUENTA BONIFICACION POR QUITA DE INTERES", "0", "CUENTA BONIFICACION POR QUITA DE INTERES")

                    Dim Cta_Punitorio_id As Integer

                    ' The parent account (madre_id) of the bonus account becomes Cta_Punitorio_id;
                    ' if no account matches, it stays 0.
                    Dim ccp_ As cuenta = ClsEnumerados.Instancia.Cuentas.Find(Function(x As cuenta) x.id = c_bonificacion_id)
                    If ccp_ IsNot Nothing Then
                        Cta_Punitorio_id = ccp_.madre_id
                    End If
                    Dim c_cuota_social As String = parametro.GetValor("CUENTA CUOTA SOCIAL", "", "")
                    Dim id_c_cuota_social As Integer = 0
                    ' An empty or non-numeric social fee parameter leaves the id at 0.
                    If IsNumeric(c_cuota_social) Then
                        id_c_cuota_social = CType(c_cuota_social, Integer)
                    End If

                    ' Collects the penalty and penalty VAT account ids of every loan type; repeats
                    ' between the two lists do not matter because the list is only searched with
                    ' Contains.
                    Dim lstIDCtasPunitorios As List(Of Integer) = ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Select(Function(x) x.cuenta_punitorio_id).Distinct.ToList
                    lstIDCtasPunitorios.AddRange(ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Select(Function(x) x.cuenta_iva_punitorio_id).Distinct.ToList)


                    If ld.Proceso.Factura.id > 0 Then ' Es de Facturacion
                        rl.Factura = ld.Proceso.Factura
                        rl.factura_id = rl.Factura.id
                        ' An entry with several installments reads "Cuota ... del Cbte. X"; a
                        ' single-installment one reads just "Cbte. X", and both then get the
                        ' formatted due date appended.
                        If ld.cuotas > 1 Then
                            rl.descripcion = "Cuota " & ld.cuota_cuotas & " del Cbte. " & ld.comprobante
                        Else
                            rl.descripcion = "Cbte. " & ld.comprobante
                        End If
                        Dim str_vto As String = FuncUtiles.FormatoStringFechaVtoFactura(ld.Proceso.Factura.vencimiento, FormatoVtoFactura)
                        ' With automatic interest accrual enabled, the entry's npVencimiento
                        ' replaces the invoice due date in the description.
                        If cfg_Configuracion.Param_DevengaInteresAutomatico Then
                            str_vto = FuncUtiles.FormatoStringFechaVtoFactura(ld.npVencimiento, FormatoVtoFactura)
                        End If
                        rl.descripcion += " " & str_vto
                    Else
                        ' The checks run in a fixed order: social fee account, then loan, then
                        ' penalty accounts, then the loan expense account or children of the bonus
                        ' account's parent, and finally "Saldo" for everything else.
                        If ld.cuenta_id = id_c_cuota_social Then
                            rl.descripcion = "Cuota Social " & ld.comprobante
                        Else
                            If ld.Proceso.AyudaEconomica.id > 0 Then
                                rl.AyudaEconomica = ld.Proceso.AyudaEconomica
                                rl.ayuda_economica_id = rl.AyudaEconomica.id
                                rl.descripcion = "Cuota " & ld.cuota_cuotas & " de Préstamo " & ld.comprobante
                            Else ' Debería ser para las ctas de  Intereses o punitorios Calculadas por CtaCte
                                If lstIDCtasPunitorios.Contains(ld.cuenta_id) Then

                                    rl.descripcion = "PUNITORIOS " & ld.comprobante
                                Else
                                    If ld.cuenta_id = CDbl(c_gastosxp_id) Or ld.Cuenta.madre_id = Cta_Punitorio_id Then
                                        rl.descripcion = ld.comprobante
                                    Else
                                        rl.descripcion = "Saldo " & ld.comprobante
                                    End If
                                End If
                            End If
                        End If
                    End If
                    rl.libro_diario_tmp = ld
                    ' Stores the ledger entry's id on the line.
                    rl.tipo_comprobante_id = ld.id
                    Recibo.lst_ReciboLinea.Add(rl)
                    ' Records the entry in lst_LibroDiarioBlack alongside the receipt line built
                    ' from it.
                    lst_LibroDiarioBlack.Add(ld)

                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' For each entry, clones the given template line and fills it as one unit of the refinancing
    ''' service priced at the entry's amount, then appends it to Factura.lst_FacturaLinea.
    ''' </summary>
    Public Sub AgregarCuotasAFactura(ByVal lstLibroDiario As List(Of libro_diario), FacturaLinea As factura_linea)
        If lstLibroDiario IsNot Nothing Then
            For Each ld As libro_diario In lstLibroDiario

                ' If the REFINANCIACION service is missing, it is created within the current
                ' connection and transaction and added to the cached list, so later entries and
                ' calls find it instead of inserting it again.
                Dim serv As servicio = ClsEnumerados.Instancia.lstServicio.Find(Function(x) x.tipo = "REFINANCIACION")
                If serv Is Nothing Then
                    serv = New servicio
                    serv.descripcion = "REFINANCIACION"
                    serv.tipo = "REFINANCIACION"
                    serv.aplicable = "CLIENTE"
                    serv.detalle = "Servicio para la refinanciacion con generacion de Notas de Credito"
                    serv.cuenta_id = 65000002
                    serv.Insert(getConn, gettrn)
                    ClsEnumerados.Instancia.lstServicio.Add(serv)
                End If
                ' Cloning leaves the template unchanged, so each entry gets its own independent
                ' line.
                Dim fl As factura_linea = FacturaLinea.Clone
                With fl
                    .Factura = Factura
                    .EstadoFila = "N"

                    .moneda_id = 1
                    .cantidad = 1
                    .servicio_id = serv.id
                    .producto_stk_id = 0
                    .producto_id = 0
                    .cod_bar = ld.comprobante
                    .precio = ld.v_Importe
                    .vencimiento = ld.vencimiento
                    .descripcion = "Refinanciacion cuota " & ld.cuota_cuotas & " de Factura " & ld.comprobante

                End With
                ' Keeps the source entry reachable from the invoice line, as the receipt path
                ' does.
                fl.libro_diario_tmp = ld

                lst_LibroDiarioBlack.Add(ld)
                Factura.lst_FacturaLinea.Add(fl)
            Next

        End If
    End Sub


End Class
