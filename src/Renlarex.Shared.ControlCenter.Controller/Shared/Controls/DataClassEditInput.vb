' Plain data holder for a field usage, the input text and several string parameters naming a data
' class, part, field and filter; it has no behavior.
Imports Renlarex.[Shared].RealTimeData.Common.Enumerations

Namespace [Shared].Controls
    Class DataClassEditInput
        Public Property Usage As FieldUsage
        Public Property InputText As String
        Public Property DataClassFilterValues() As String
        Public Property RecentListPartname() As String
        Public Property RecentListFieldname() As String
        Public Property DataClassFullName() As String
    End Class
End Namespace
