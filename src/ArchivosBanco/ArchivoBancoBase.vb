' Translates a bank rejection code into a fixed Spanish description through one shared lookup that
' keeps no state. Option Compare Text makes the Select Case comparisons ignore letter case, so
' "r10" takes the same branch as "R10".
Option Compare Text
Namespace ArchivosBanco
Public Class ArchivoBancoBase
    ''' <summary>
    ''' Declared without an As clause, so callers receive the description typed as Object.
    ''' </summary>
    Public Shared Function GetDescripcionRechazo(Codigo As String)
        Select Case Codigo
            Case "R02" : Return "CUENTA CERRADA / BLOQUEADA / INMOVILIZADA"
            Case "R03" : Return "CUENTA INEXISTENTE"
            Case "R04" : Return "NUMERO DE CUENTA INVALIDO"
            Case "R08" : Return "ORDEN DE NO PAGAR"
            Case "R10" : Return "FONDOS INSUFICIENTES"
            Case "R13" : Return "ENTIDAD O DESTINO INEXISTENTE"
            Case "R14" : Return "IDENTIFICACION DEL CLIENTE EN LA EMPRESA ERRONEA"
            Case "R15" : Return "BAJA DEL SERVICIO"
            Case "R17" : Return "ERROR DE FORMATO"
            Case "R19" : Return "IMPORTE ERRONEO"
            Case "R20" : Return "MONEDA DISTINTA A LA CUENTA DE DEBITO"
            Case "R23" : Return "SUCURSAL NO HABILITADA"
            Case "R24" : Return "TRANSACCION DUPLICADA"
            Case "R26" : Return "ERROR POR CAMPO MANDATORIO"
            Case "R28" : Return "RECHAZO PRIMER VENCIMIENTO"
            Case "R29" : Return "REVERSION YA EFECTUADA"
            Case "R75" : Return "FECHA INVALIDA"
            Case "R81" : Return "FUERZA MAYOR"
            Case "R87" : Return "MONEDA INVALIDA"
            Case "R89" : Return "ERRORES EN ADHESIONES"
            Case "R91" : Return "CODIGO DE BANCO INCOMPATIBLE CON MONEDA DE TRANSACCION"
            Case "R95" : Return "REVERSION RECEPTORA PRESETNADA FUERA DE TERMINO"
            ' Unlisted codes, Nothing, and codes with surrounding spaces all land here, because
            ' matching is on the exact characters and nothing is trimmed.
            Case Else
                Return "NO SE ENCONTRO EL CODIGO DE ERROR"
        End Select
    End Function

End Class
End Namespace
