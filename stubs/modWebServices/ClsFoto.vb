' Stand-in for the ERP's photo web service (modWebServices.ClsFoto), a server not reachable here.
' It keeps the files sent to it in memory, by foto id, for the life of the program.
Imports modEntities

Public Class ClsFoto

    Private Shared ReadOnly Archivos As New Dictionary(Of Integer, Byte())

    ''' <summary>Stores the photo's bytes on the service under its id.</summary>
    Public Shared Sub SetWsFoto(f As foto, Optional otro As Object = Nothing)
        If f Is Nothing OrElse f.id = 0 Then Throw New ArgumentException("La foto no tiene id.")
        Archivos(f.id) = If(f.foto, f.vArchivoAGuardar)
    End Sub

    ''' <summary>Fetches the photo's bytes from the service into fotoReal (Nothing when it holds none).</summary>
    Public Shared Sub GetWsFotoReal(f As foto)
        Dim bytes As Byte() = Nothing
        Archivos.TryGetValue(f.id, bytes)
        f.fotoReal = bytes
    End Sub
End Class
