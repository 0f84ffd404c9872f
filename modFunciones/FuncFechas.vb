Imports modEntities

''' <summary>Dates of the session, reachable unqualified through Imports modFunciones.</summary>
Public Module FuncFechas
    Public ReadOnly Property FechaHoy As Date
        Get
            Return ClsMain.FechaHoy
        End Get
    End Property
End Module
