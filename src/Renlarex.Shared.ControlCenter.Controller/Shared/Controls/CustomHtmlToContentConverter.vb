' Converts a rich edit control's content to HTML for binding. Just before converting, it records
' the caret position and any non-empty selection on the control's BeforeConvert properties.
Imports DevExpress.Xpf.RichEdit

Namespace [Shared].Controls
Public Class CustomHtmlToContentConverter
    Inherits HtmlToContentConverter
    Protected Overrides Function ConvertToContent(value As Object) As RichEditDocumentContent
        Return MyBase.ConvertToContent(value)
    End Function
    Protected Overrides Function ConvertToTargetType(control As RichEditControl) As Object

        If Not control.Document Is Nothing Then
            ' A caret at offset 0 leaves the previously stored position unchanged, while an empty
            ' selection clears the stored one.
            If control.Document.CaretPosition.ToInt() > 0 Then
                CType(control, MyRichEditControl).BeforeConvertCaretPosition = control.Document.CaretPosition
            End If

            If control.Document.Selection.Length > 0 Then
                CType(control, MyRichEditControl).BeforeConvertSelection = control.Document.Selection
            Else
                CType(control, MyRichEditControl).BeforeConvertSelection = Nothing
            End If
        End If

        Return RichtextEditHelper.GetCleanHtmlTextContent(control)

    End Function

End Class
End Namespace
