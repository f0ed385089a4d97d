''' <summary>
''' The caller field values of one further row picked in a multi-select data search (the first row fills
''' the caller's fields directly): key and matchcode fields by name and value.
''' </summary>
Friend Class SearchDialogMultiSelectRowValues
    Public Property Field1Name As String
    Public Property Field1Value As String
    Public Property Matchcode1Name As String
    Public Property Matchcode1Value As String
    Public Property Field2Name As String
    Public Property Field2Value As String
    Public Property Matchcode2Name As String
    Public Property Matchcode2Value As String
End Class
