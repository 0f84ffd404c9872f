Imports MySql.Data.MySqlClient

''' <summary>A stored file (a receipt's PDF); adicionales NOMBRE and PATH name it.</summary>
Public Class foto
    Inherits ClsEntidadBase(Of foto)

    Public Property recibo_id As Integer
    Public Property foto As Byte()

    ''' <summary>The file as fetched from the photo web service.</summary>
    Public Property fotoReal As Byte()
    ''' <summary>The bytes about to be saved.</summary>
    Public Property vArchivoAGuardar As Byte()

    Public Function FillByfoto(id As Integer, conn As MySqlConnection) As Boolean
        Return Fill(id, conn)
    End Function
End Class
