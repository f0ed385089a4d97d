' Mutable holder for page area measurements; PageLayoutHelper fills only the column count and page
' bounds.
Namespace [Shared].Controls
Public Class PageAreaProperties

    Public currentColumnIndex As Integer = 0
    Public columnCount As Integer = 0
    Public currentColumnBounds As System.Drawing.Rectangle = System.Drawing.Rectangle.Empty
    Public currentPageBounds As System.Drawing.Rectangle = System.Drawing.Rectangle.Empty

End Class
End Namespace
