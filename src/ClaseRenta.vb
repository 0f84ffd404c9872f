' Carries one record of personal identification, name, address, date and tax amounts, and each
' value is exposed through a property that reads and writes its own private field. The accessors
' do no validation or calculation, and nothing links Importe, Impuesto, Alicuota and Retenido, so
' callers must keep them consistent. Option Explicit On makes undeclared variables a compile
' error.
Option Explicit On
Public Class ClaseRenta
    Private _nro As String
    ''' <summary>
    ''' Integer storage drops leading zeros, so a padded code such as 0096 reads back as 96.
    ''' </summary>
    Private _tipo_doc As Integer
    Private _cuil As String
    Private _nya As String
    Private _dom As String
    ''' <summary>
    ''' Reads as DateTime.MinValue until a date is assigned.
    ''' </summary>
    Private _fecha As DateTime
    Private _retenido As Decimal
    ''' <summary>
    ''' An Integer holds at most 2,147,483,647, so an identifier of eleven digits cannot be stored
    ''' here.
    ''' </summary>
    Private _documento As Integer
    Private _importe As Decimal
    Private _impuesto As Decimal
    Private _alicuota As Decimal
    ''' <summary>
    ''' String fields such as this one start as Nothing, not as an empty string, until they are set.
    ''' </summary>
    Private _relleno As String

    Public Property Nro() As String

        Get
            Return _nro

        End Get

        Set(ByVal value As String)

            _nro = value

        End Set

    End Property

    ''' <summary>
    ''' Visual Basic resolves member names without regard to case, so Documento and documento refer
    ''' to the same property.
    ''' </summary>
    Public Property documento() As Integer

        Get
            Return _documento

        End Get

        Set(ByVal value As Integer)

            _documento = value

        End Set

    End Property

    Public Property tipodoc() As Integer

        Get
            Return _tipo_doc

        End Get

        Set(ByVal value As Integer)

            _tipo_doc = value

        End Set

    End Property

    Public Property Cuil() As String

        Get
            Return _cuil
        End Get

        Set(ByVal value As String)
            _cuil = value
        End Set
    End Property

    Public Property Nya() As String
        Get
            Return _nya
        End Get

        Set(ByVal value As String)
            _nya = value
        End Set
    End Property

    Public Property Dom() As String
        Get
            Return _dom
        End Get

        Set(ByVal value As String)
            _dom = value
        End Set
    End Property

    Public Property Fecha() As DateTime
        Get
            Return _fecha
        End Get

        Set(ByVal value As DateTime)
            _fecha = value
        End Set
    End Property

    Public Property Importe() As Decimal
        Get
            Return _importe
        End Get

        Set(ByVal value As Decimal)
            _importe = value
        End Set
    End Property

    Public Property impuesto() As Decimal
        Get
            Return _impuesto
        End Get

        Set(ByVal value As Decimal)
            _impuesto = value
        End Set
    End Property

    Public Property Retenido() As Decimal
        Get
            Return _retenido
        End Get

        Set(ByVal value As Decimal)
            _retenido = value
        End Set
    End Property

    Public Property Alicuota() As Decimal
        Get
            Return _alicuota
        End Get

        Set(ByVal value As Decimal)
            _alicuota = value
        End Set
    End Property

    Public Property Relleno() As String
        Get
            Return _relleno
        End Get

        Set(ByVal value As String)
            _relleno = value
        End Set
    End Property

End Class
