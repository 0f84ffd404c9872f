Public Class entidad
    Inherits ClsEntidadBase(Of entidad)

    ' needed by prov
    ' Declaration only: the owner of entidad writes it.
    Public ReadOnly Property ApeyNom As String
        Get
            Throw New NotImplementedException()
        End Get
    End Property
End Class
