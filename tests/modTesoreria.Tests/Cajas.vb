Imports modEntities

''' <summary>Rows the register tests share: a register of their own and a shift of the start's user.</summary>
Public Module Cajas
    ''' <summary>Turns the register control (parameter USA CONTROL DE CAJA) on or off; the base rows leave it off.</summary>
    Public Sub ControlDeCaja(activo As Boolean)
        Using cmd As New MySql.Data.MySqlClient.MySqlCommand("UPDATE parametro SET valor = @p0 WHERE nombre = 'USA CONTROL DE CAJA' AND sucursal_id = 0", ClsMain.Conexion())
            cmd.Parameters.AddWithValue("@p0", If(activo, "1", "0"))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>A new register of branch 1 for the start's user, with the two points of sale of the base rows.</summary>
    Public Function NuevaCaja(Optional usuario_id As Integer = 1) As caja
        Dim c As New caja With {.nro = 90, .nombre = "CAJA " & Guid.NewGuid.ToString("N").Substring(0, 6), .sucursal_id = 1}
        c.Insert(ClsMain.Conexion(), Nothing)
        Call New usuario_caja With {.caja_id = c.id, .usuario_id = usuario_id}.Insert(ClsMain.Conexion(), Nothing)
        Call New caja_pto_vta With {.caja_id = c.id, .pto_vta_id = 701}.Insert(ClsMain.Conexion(), Nothing)
        Call New caja_pto_vta With {.caja_id = c.id, .pto_vta_id = 702}.Insert(ClsMain.Conexion(), Nothing)
        ClsEnumerados.Instancia.lstCaja = Nothing
        Return c
    End Function

    ''' <summary>Closes the shifts the user left open, so that the session's shift is the one a test opens.</summary>
    Public Sub CerrarTurnosAbiertos(Optional usuario_id As Integer = 1)
        Using cmd As New MySql.Data.MySqlClient.MySqlCommand("UPDATE caja_operacion SET cierre = NOW() WHERE cierre <= '1900-01-01' AND usuario_id = @p0", ClsMain.Conexion())
            cmd.Parameters.AddWithValue("@p0", usuario_id)
            cmd.ExecuteNonQuery()
        End Using
        ClsVariablesSesion.Instancia.CajaOperacion = Nothing
    End Sub

    ''' <summary>Opens a shift of a new register for the session's user: it becomes the session's.</summary>
    Public Function AbrirTurno() As caja_operacion
        CerrarTurnosAbiertos(ClsVariablesSesion.Instancia.Usuario.id)
        Dim c = NuevaCaja(ClsVariablesSesion.Instancia.Usuario.id)
        Dim cls As New ClsCaja
        cls.AbrirCaja(c)
        ClsVariablesSesion.Instancia.CajaOperacion = Nothing
        Return ClsVariablesSesion.Instancia.CajaOperacion
    End Function

    ''' <summary>Cash that came into the shift's register: an entry of the amount against the opening account.</summary>
    Public Sub IngresarEfectivo(op As caja_operacion, importe As Decimal, Optional cuenta_id As Integer = 11101, Optional moneda_id As Integer = 1)
        Dim p As New proceso("INGRESO EFECTIVO TEST", "", ClsMain.FechaHora, "") With {.caja_operacion_id = op.id}
        p.Insert(ClsMain.Conexion(), Nothing)
        libro_diario.AsientoContable(New List(Of libro_diario) From {
            New libro_diario(cuenta_id, importe, 0, False, ClsMain.FechaHoy, p.id, 0, moneda_id, True),
            New libro_diario(31101, 0, importe, False, ClsMain.FechaHoy, p.id, 0, moneda_id, True)}, ClsMain.Conexion(), Nothing)
    End Sub

    ''' <summary>Whether the journal lines of the processes balance per currency.</summary>
    Public Function AsientosBalanceados(procesoIds As IEnumerable(Of Integer)) As Boolean
        Dim lineas = libro_diario.FillListByProcesoIds(procesoIds.ToList, ClsMain.Conexion())
        Return lineas.Count > 0 AndAlso lineas.GroupBy(Function(l) l.moneda_id).All(Function(g) g.Sum(Function(l) l.debe) = g.Sum(Function(l) l.haber))
    End Function
End Module
