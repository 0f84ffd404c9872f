''' <summary>
''' A rule saying which payment method (and for VALE which agreement entity, for CTA CTE up to how
''' many instalments) may pay invoice lines of a service (servicio_id 0: any service).
''' </summary>
Public Class forma_pago_combinacion
    Inherits ClsEntidadBase(Of forma_pago_combinacion)

    Public Property forma_pago_id As Integer
    Public Property entidad_id As Integer
    Public Property cuotas As Integer
    Public Property servicio_id As Integer

    ''' <summary>True when some rule exists; without rules every payment combines with everything.</summary>
    Public Shared ReadOnly Property ControlarCombinaciones As Boolean
        Get
            Return Escalar("SELECT 1 FROM forma_pago_combinacion LIMIT 1", Conexion()) IsNot Nothing
        End Get
    End Property

    ''' <summary>True when each payment has a rule for each invoice line; msg says what does not combine.</summary>
    Public Shared Function TienePagosCombinables(lineas As List(Of factura_linea), pagos As List(Of pago), ByRef msg As String) As Boolean
        msg = ""
        Dim reglas = FillList(Conexion())
        If reglas.Count = 0 OrElse pagos Is Nothing Then Return True
        Dim servicios = If(lineas, New List(Of factura_linea)).Select(Function(l) l.servicio_id).Distinct().ToList()
        If servicios.Count = 0 Then servicios.Add(0)
        For Each p In pagos
            Dim tipo = p.Forma_pago.tipo.Trim().ToUpper()
            Dim aplicables = reglas.Where(Function(r) (r.forma_pago_id = p.forma_pago_id AndAlso p.forma_pago_id <> 0) OrElse
                                              (p.forma_pago_id = 0 AndAlso r.forma_pago_id <> 0 AndAlso
                                               ClsEnumerados.Instancia.Formas_Pago.Exists(Function(f) f.id = r.forma_pago_id AndAlso f.tipo.Trim().ToUpper() = tipo))).
                                    Where(Function(r) r.entidad_id = 0 OrElse r.entidad_id = p.PagoVale.entidad_id).
                                    Where(Function(r) r.cuotas = 0 OrElse p.PagoCtaCte.cuotas <= r.cuotas).ToList()
            For Each s In servicios
                If Not aplicables.Exists(Function(r) r.servicio_id = 0 OrElse r.servicio_id = s) Then
                    msg = String.Format("La forma de pago {0} no se puede combinar con los conceptos de la factura.", If(p.Forma_pago.nombre <> "", p.Forma_pago.nombre, p.Forma_pago.tipo))
                    Return False
                End If
            Next
        Next
        Return True
    End Function
End Class
