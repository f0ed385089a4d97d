' Replaces the print preview's busy, not available and ready printer status texts with resource
' strings, after loading the default table so all other preview strings stay unchanged.
Imports DevExpress.XtraPrinting.Localization

Public Class CustomPreviewLocalizer
    Inherits PreviewLocalizer

    Protected Overrides Sub PopulateStringTable()
        MyBase.PopulateStringTable()

        AddString(PreviewStringId.PrinterStatus_Busy, My.Resources.Resources.CustomPreviewLocalizer_PrinterStatus_Busy)
        AddString(PreviewStringId.PrinterStatus_NotAvailable, My.Resources.Resources.CustomPreviewLocalizer_PrinterStatus_NotAvailable)
        AddString(PreviewStringId.PrinterStatus_Ready, My.Resources.Resources.CustomPreviewLocalizer_PrinterStatus_Ready)

    End Sub

End Class
