' Stand-in for the ERP's driver of EPSON ticket printers (modFiscal.ClsFiscalEPSONTICKET): the device
' cannot be had here. It shares the in-memory printer of modFiscal.ClsFiscal for the point of sale's printer.
Imports modEntities

Public Class ClsFiscalEPSONTICKET
    Private ReadOnly _fiscal As fiscal

    Public Sub New(ptoVta As pto_vta)
        _fiscal = If(ptoVta Is Nothing, New fiscal, ptoVta.PtoVtaFiscal)
    End Sub

    Public Function ControlarSiTieneFiscal() As Boolean
        Return New ClsFiscal().ControlarSiTieneFiscal(_fiscal)
    End Function

    ''' <summary>The last number the printer generated of that kind: "LOTE" is its last Z closing.</summary>
    Public Function BuscarUltimoNroGenerado(letra As String, tipo As String) As Integer
        If Not ControlarSiTieneFiscal() Then Throw New Exception("No se pudo comunicar con la impresora fiscal.")
        If tipo <> "LOTE" Then Throw New Exception("Tipo de comprobante desconocido: " & tipo)
        Return ClsFiscal.MemoriaDe(_fiscal).UltimoZ
    End Function

    Public Sub CierreZ()
        Call New ClsFiscal().CierreZ(_fiscal)
    End Sub

    Public Sub Cancela()
        Call New ClsFiscal().Cancela(_fiscal)
    End Sub
End Class
