''' <summary>The key filter of signed amounts and the width of a Telerik list (FrmPagos, FrmBancoGastos).</summary>
Partial Public Module FuncUtiles
    ''' <summary>
    ''' contDecimal that also takes one leading minus sign when permiteSigno; a rejected key comes
    ''' back as Nothing.
    ''' </summary>
    Public Function contDecimalSigno(sender As Object, ByRef c As Char, Optional permiteSigno As Boolean = True, Optional soloEnteros As Boolean = False, Optional decimales As Integer = 2) As Char
        If c = "-"c Then
            Dim txt = TryCast(sender, TextBoxBase)
            Dim inicio As Integer = If(txt Is Nothing, 0, txt.SelectionStart)
            Dim resto As String = If(txt Is Nothing, "", txt.Text.Remove(inicio, txt.SelectionLength))
            If Not permiteSigno OrElse inicio > 0 OrElse resto.Contains("-") Then c = Nothing
            Return c
        End If
        Return contDecimal(sender, c, soloEnteros, decimales)
    End Function

    ''' <summary>Widens the Telerik list's drop-down to its longest item.</summary>
    Public Sub cbxAjustaAnchoLista(cbx As Telerik.WinControls.UI.RadDropDownList)
        cbxAjustaAncho(cbx)
    End Sub
End Module
