' Plain data holder: a string list in TextSpalten plus the strings LokatorKuerzel and LokatorWert.
Namespace [Shared].Controls
Friend Class TempLookUpEntry

    Public Property TextSpalten As List(Of String)
    Public Property LokatorKuerzel As String
    Public Property LokatorWert As String

End Class

End Namespace
