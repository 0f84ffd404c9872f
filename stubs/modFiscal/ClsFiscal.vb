' Stand-in for the ERP's fiscal printer driver (modFiscal.ClsFiscal): the device cannot be had here.
' It keeps in memory what each printer was told (open document, Z and X closings) and answers from
' that; a printer's Z counter starts at the last lot the system closed for it.
Imports modEntities

Public Class ClsFiscal

    ''' <summary>What one printer holds: its last Z, the X closings and the open document.</summary>
    Friend Class Memoria
        Public UltimoZ As Integer
        Public CierresX As Integer
        Public DocumentoAbierto As Boolean
        Public ReadOnly Reportes As New List(Of String)
    End Class

    Private Shared ReadOnly _memorias As New Dictionary(Of Integer, Memoria)
    Private _ultimo As Memoria

    ''' <summary>The memory of that printer, read on first contact from its closed lots.</summary>
    Friend Shared Function MemoriaDe(f As fiscal) As Memoria
        Dim m As Memoria = Nothing
        If Not _memorias.TryGetValue(f.id, m) Then
            m = New Memoria
            Dim cerrados = f.id > 0 AndAlso fiscal_lote.FillList(ClsMain.Conexion()).Exists(Function(l) l.fiscal_id = f.id AndAlso l.vCerrado)
            If cerrados Then m.UltimoZ = fiscal_lote.FillList(ClsMain.Conexion()).Where(Function(l) l.fiscal_id = f.id AndAlso l.vCerrado).Max(Function(l) l.nro_lote)
            _memorias(f.id) = m
        End If
        Return m
    End Function

    ''' <summary>True when the point of sale has a printer configured (saved, not down).</summary>
    Public Function ControlarSiTieneFiscal(f As fiscal) As Boolean
        If f Is Nothing OrElse f.id = 0 OrElse f.baja Then
            _ultimo = Nothing
            Return False
        End If
        _ultimo = MemoriaDe(f)
        Return True
    End Function

    ''' <summary>The last Z closing of the printer last controlled.</summary>
    Public Function getUltimoCierreZ() As Integer
        If _ultimo Is Nothing Then Throw New Exception("No hay una impresora fiscal conectada.")
        Return _ultimo.UltimoZ
    End Function

    Private Function Conectada(f As fiscal) As Memoria
        If Not ControlarSiTieneFiscal(f) Then Throw New Exception("No se pudo comunicar con la impresora fiscal.")
        Return _ultimo
    End Function

    ''' <summary>The daily Z closing: ends any open document and counts one more Z.</summary>
    Public Sub CierreZ(f As fiscal)
        Dim m = Conectada(f)
        m.DocumentoAbierto = False
        m.UltimoZ += 1
    End Sub

    Public Sub CierreX(f As fiscal)
        Conectada(f).CierresX += 1
    End Sub

    ''' <summary>Prints the report of the Z closings desde..hasta; for closings it does not hold, the report says so.</summary>
    Public Sub ReporteZCierreZ(f As fiscal, desdeZ As Integer, hastaZ As Integer, tipo As String)
        Dim m = Conectada(f)
        If desdeZ < 1 OrElse desdeZ > hastaZ OrElse hastaZ > m.UltimoZ Then
            m.Reportes.Add(String.Format("{0} {1}-{2}: la impresora no tiene esos cierres Z", tipo, desdeZ, hastaZ))
            Return
        End If
        m.Reportes.Add(tipo & " " & desdeZ & "-" & hastaZ)
    End Sub

    ''' <summary>Cancels the document open in the printer, if any.</summary>
    Public Sub Cancela(f As fiscal)
        Conectada(f).DocumentoAbierto = False
    End Sub

    ''' <summary>Prints the official receipt on the point of sale's printer (kept among its reports).</summary>
    Public Sub ReciboOficial(r As recibo)
        Dim m = Conectada(r.PtoVta.PtoVtaFiscal)
        m.Reportes.Add("RECIBO " & r.nro_recibo & " " & r.v_total.ToString("N2"))
    End Sub
End Class
