' Stand-in for the ERP's CustomAutoCompleteSuggestHelper, a Telerik auto-complete helper of its own
' (Telerik is not served here); it keeps the suggest mode the code sets.
Public Class CustomAutoCompleteSuggestHelper
    Inherits Telerik.WinControls.UI.AutoCompleteSuggestHelper

    Public Sub New(owner As Telerik.WinControls.UI.RadDropDownListElement)
        MyBase.New(owner)
    End Sub
End Class
