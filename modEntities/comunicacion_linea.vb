Imports MySql.Data.MySqlClient

''' <summary>One contact of a communication.</summary>
Public Class comunicacion_linea
    Inherits ClsEntidadBase(Of comunicacion_linea)

    Public Property comunicacion_id As Integer
    Public Property entidad_id As Integer
    Public Property usuario_id As Integer
    Public Property motivo_id As Integer
    Public Property sucursal_id As Integer
    Public Property fechahora As DateTime
    Public Property observaciones As String
    Public Property valoracion As String

    ''' <summary>
    ''' Stamps each new contact with ClsMain.FechaHora, so a line built in code carries a time even
    ''' when the caller never sets fechahora.
    ''' </summary>
    Public Sub New()
        fechahora = ClsMain.FechaHora
    End Sub

    Private _Comunicacion As comunicacion
    ''' <summary>
    ''' Follows comunicacion_id back to the parent communication. An object assigned through the
    ''' setter is what the getter passes to Navegar with that key.
    ''' </summary>
    Public Property Comunicacion As comunicacion
        Get
            Return Navegar(_Comunicacion, comunicacion_id)
        End Get
        Set(value As comunicacion)
            _Comunicacion = value
        End Set
    End Property
End Class
