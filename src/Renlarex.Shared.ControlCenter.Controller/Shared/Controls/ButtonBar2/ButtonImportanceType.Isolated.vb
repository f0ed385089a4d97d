' Gives a button a normal or highlighted importance, with Normal as the default.
Namespace [Shared].Controls.ButtonBar2

    Public Enum ButtonImportanceType
        Normal
        Highlighted
    End Enum
End Namespace
