''' <summary>The width of a Telerik list (FrmPagos).</summary>
Partial Public Module FuncUtiles
    ''' <summary>Widens the Telerik list's drop-down to its longest item.</summary>
    Public Sub cbxAjustaAnchoLista(cbx As Telerik.WinControls.UI.RadDropDownList)
        cbxAjustaAncho(cbx)
    End Sub
End Module
