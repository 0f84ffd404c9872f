''' <summary>SQL shared by the documents that move between registers (coupons, vouchers, account payments).</summary>
Friend Module ClsCartera
    ''' <summary>
    ''' 1 when the last movement of the document (by id) is an INGRESO; @p0 is the document id and
    ''' @p1 the caja (porCaja) or the sucursal.
    ''' </summary>
    Friend Function SqlEnCartera(columna As String, porCaja As Boolean) As String
        Return "SELECT 1 FROM movimiento_comprobante mc JOIN movimiento_estado me ON me.id = mc.movimiento_estado_id " &
               If(porCaja, "JOIN caja_operacion co ON co.id = mc.caja_operacion_id ", "") &
               "WHERE mc.id = (SELECT MAX(m2.id) FROM movimiento_comprobante m2 WHERE m2." & columna & " = @p0) " &
               If(porCaja, "AND co.caja_id = @p1", "AND mc.sucursal_id = @p1") & " AND me.efecto = 'INGRESO'"
    End Function

    ''' <summary>A date filter value: Nothing (NULL, no limit) for Date.MinValue.</summary>
    Friend Function FechaFiltro(fecha As Date) As Object
        If fecha = Date.MinValue Then Return Nothing
        Return fecha.Date
    End Function
End Module
