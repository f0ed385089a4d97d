' Supplies the DevExpress WPF document viewer with replacement text for its find panel captions
' and its settings message caption, taken from the project's resource strings. The base table is
' filled first, so every viewer string not listed here keeps its stock DevExpress text.
Imports DevExpress.Xpf.DocumentViewer

Public Class CustomDocumentViewerLocalizer
    Inherits DevExpress.Xpf.DocumentViewer.DocumentViewerLocalizer

    Protected Overrides Sub PopulateStringTable()
        MyBase.PopulateStringTable()
        ' Each AddString pairs a viewer string identifier with a resource entry, so these captions
        ' can be changed through the resources without touching this class.
        AddString(DevExpress.Xpf.DocumentViewer.DocumentViewerStringId.FindControlSearchCaption, My.Resources.Resources.CustomDocumentViewerLocalizer_FindControlSearchCaption)
        AddString(DevExpress.Xpf.DocumentViewer.DocumentViewerStringId.FindControlWholeWordsOnly, My.Resources.Resources.CustomDocumentViewerLocalizer_FindControlWholeWordsOnly)
        AddString(DevExpress.Xpf.DocumentViewer.DocumentViewerStringId.FindControlCaseSensitive, My.Resources.Resources.CustomDocumentViewerLocalizer_FindControlCaseSensitive)
        AddString(DevExpress.Xpf.DocumentViewer.DocumentViewerStringId.FindControlClose, My.Resources.Resources.CustomDocumentViewerLocalizer_FindControlClose)
        AddString(DevExpress.Xpf.DocumentViewer.DocumentViewerStringId.FindControlNext, My.Resources.Resources.CustomDocumentViewerLocalizer_FindControlNext)
        AddString(DevExpress.Xpf.DocumentViewer.DocumentViewerStringId.FindControlPrevious, My.Resources.Resources.CustomDocumentViewerLocalizer_FindControlPrevious)
        AddString(DevExpress.Xpf.DocumentViewer.DocumentViewerStringId.MessageSettingsCaption, My.Resources.Resources.CustomDocumentViewerLocalizer_MessageSettingsCaption)
    End Sub

End Class
