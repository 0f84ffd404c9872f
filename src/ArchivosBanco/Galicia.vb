' Holds the fields of one bank file's three record kinds (header, detail and trailer) as strings
' on a single object. It inherits the shared rejection-description lookup from ArchivoBancoBase
' and adds a mapping from document-type labels to four-digit codes. Option Compare Text makes that
' mapping ignore letter case.
Option Compare Text
Namespace ArchivosBanco
Public Class Galicia
    Inherits ArchivoBancoBase
    ' CLASE HEADER REGISTRO 1 
    Public Property H1TipoRegistro As String = ""
    Public Property H2NroPresentacion As String = ""
    Public Property H3Servicio As String = ""
    Public Property H4FechaGeneracion As String = ""
    Public Property H5IdentificacionArchivo As String = ""
    Public Property H6Origen As String = ""
    ''' <summary>
    ''' Amounts, dates and counts are kept as text, and no property parses or checks what it is
    ''' given.
    ''' </summary>
    Public Property H7ImporteTotal As String = ""
    Public Property H8CantidadRegistros As String = ""
    Public Property H9Libre As String = ""

    ' CLASE REGISTRO 2 DETALLE
    Public Property D01TipoRegistro As String = ""
    Public Property D02IdentificacionCliente_DNICUIT As String = ""
    Public Property D03cbu As String = ""
    Public Property D04ReferenciaUnivoca_IDFACTURA As String = ""
    Public Property D05FechaPrimerVto As String = ""
    Public Property D06ImportePrimerVto As String = ""
    Public Property D07FechaSegundoVto As String = ""
    Public Property D08ImporteSegundoVto As String = ""
    Public Property D09FechaTercerVto As String = ""
    Public Property D10ImporteTercerVto As String = ""
    Public Property D11MonedaFactura As String = ""
    Public Property D12MotivoRechazo As String = ""
    Public Property D13TipoDoc As String = ""
    Public Property D14NroDoc As String = ""
    Public Property D15NuevaIDCliente As String = ""
    Public Property D16NuevaCbu As String = ""
    Public Property D17ImporteMinimo As String = ""
    Public Property D18FechaProximoVto As String = ""
    Public Property D19IdentificacionCuentaAnterior As String = ""
    Public Property D20MensajeAtm As String = ""
    Public Property D21ConceptoFactura As String = ""
    ''' <summary>
    ''' Unlike the fields above, D22 to D25 have no initializer, so they start as Nothing rather
    ''' than as an empty string.
    ''' </summary>
    Public Property D22FechaCobro As String
    Public Property D23ImporteCobrado As String
    Public Property D24FecahAcreditamiento As String
    Public Property D25Libre As String
    ' CLASE TRAILER REGISTRO 3
    Public Property T1TipoRegistro As String = ""
    Public Property T2NroPresentacion As String = ""
    Public Property T3Servicio As String = ""
    Public Property T4FechaGeneracion As String = ""
    Public Property T5IdentificacionArchivo As String = ""
    Public Property T6Origen As String = ""
    Public Property T7ImporteTotal As String = ""
    Public Property T8CantidadRegistros As String = ""
    Public Property T9Libre As String = ""

    ''' <summary>
    ''' Matches the label including its dots while ignoring case, so "d.n.i." maps to 0096, but
    ''' "DNI" matches no listed case.
    ''' </summary>
    Public Shared Function GetTipoDocumentoCodigo(tipo As String) As String
        Select Case tipo
            Case "C.U.I.L." : Return "0086"
            Case "D.N.I." : Return "0096"
            Case "L.E." : Return "0089"
            Case "L.C." : Return "0090"
            Case "Pasaporte" : Return "0094"
            ' Any unrecognised label, including Nothing, silently yields the D.N.I. code, so a bad
            ' label cannot be told apart from a real D.N.I.
            Case Else
                Return "0096"
        End Select
    End Function
End Class
End Namespace
