' Stand-in for Telerik.WinControls.UI.RadDropDownList, which is not served here: a ComboBox with the
' members the code calls (its DropDownListElement and that element's auto-complete helper).
Imports System.ComponentModel

Namespace Telerik.WinControls.UI

    Public Enum SuggestMode
        StartsWith
        Contains
    End Enum

    Public Class AutoCompleteSuggestHelper
        Public ReadOnly Property Owner As RadDropDownListElement
        Public Property SuggestMode As SuggestMode = SuggestMode.StartsWith

        Public Sub New(owner As RadDropDownListElement)
            Me.Owner = owner
        End Sub
    End Class

    ''' <summary>The list part of the control: holds the auto-complete helper.</summary>
    Public Class RadDropDownListElement
        Public ReadOnly Property Owner As RadDropDownList
        Public Property AutoCompleteSuggest As AutoCompleteSuggestHelper

        Public Sub New(owner As RadDropDownList)
            Me.Owner = owner
        End Sub
    End Class

    Public Class RadDropDownList
        Inherits ComboBox
        Implements ISupportInitialize

        Public ReadOnly Property DropDownListElement As RadDropDownListElement

        Public Sub New()
            DropDownListElement = New RadDropDownListElement(Me)
            DropDownStyle = ComboBoxStyle.DropDownList
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
