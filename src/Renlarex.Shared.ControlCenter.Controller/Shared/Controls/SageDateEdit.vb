' DateEdit subclass that shows an empty value as blank text, opens the popup on F3, and installs
' custom mask settings. Through those settings, H or h sets the current date and time, + moves
' forward one day and - moves back one day.
Imports DevExpress.Xpf.Editors
Imports System.Windows.Input

Namespace [Shared].Controls
Public Class SageDateEdit
    Inherits DateEdit

    Sub New()
        NullText = String.Empty
        NullValue = Nothing
        ShowNullText = True
        ShowNullTextForEmptyValue = True
        ValidateOnTextInput = True
    End Sub

    Protected Overrides Function CreateTextInputSettings() As TextInputSettingsBase
        ' Installs TextInputMaskSettingsEx so that typed characters pass through its InsertText.
        Return New TextInputMaskSettingsEx(Me)
    End Function

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If e.Key = Key.F3 Then
            ShowPopup()
            e.Handled = True
        Else
            MyBase.OnKeyDown(e)
        End If
    End Sub
End Class

Friend Class TextInputMaskSettingsEx
    Inherits TextInputMaskSettings
    ''' <summary>
    ''' Keeps the typed editor so that the shortcut keys can set its DateTime.
    ''' </summary>
    Sub New(editor As SageDateEdit)
        MyBase.New(DirectCast(editor, TextEditBase))
        _editor = editor
    End Sub
    Private _editor As SageDateEdit
    Protected Overrides Sub InsertText(text As String)
        Select Case text
            Case "H", "h"
                _editor.DateTime = DateTime.Now
            Case "+"
                _editor.DateTime = _editor.DateTime.AddDays(1)
            Case "-"
                ' The guard keeps AddDays(-1) from going below DateTime.MinValue, which would
                ' throw ArgumentOutOfRangeException.
                If _editor.DateTime >= DateTime.MinValue.AddDays(1) Then _editor.DateTime = _editor.DateTime.AddDays(-1)
            Case Else
                ' Any other character goes to normal mask input.
                MyBase.InsertText(text)
        End Select
    End Sub
End Class
End Namespace
