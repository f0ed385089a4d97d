Imports DevExpress.XtraRichEdit.API.Layout

Namespace [Shared].Controls
''' <summary>
''' The layout visitor PageLayoutHelper walks each formatted page with before reading its page
''' areas; it keeps the default visit of every element.
''' </summary>
Friend Class CustomDocumentLayoutVisitor
    Inherits LayoutVisitor
End Class
End Namespace
