Imports System.Runtime.CompilerServices
Imports Renlarex.Shared.SData.Syndication

''' <summary>
''' The field name lists of a record's representation information (read-only, disabled and
''' hidden fields), held as comma-separated text. Names compare without regard to case.
''' </summary>
Public Module RepresentationInformationTools

    Private ReadOnly Separator As Char() = {","c}

    Private Function Split(fieldNames As String) As List(Of String)
        If String.IsNullOrEmpty(fieldNames) Then Return New List(Of String)()
        Return fieldNames.Split(Separator, StringSplitOptions.RemoveEmptyEntries).Select(Function(n) n.Trim()).Where(Function(n) n.Length > 0).ToList()
    End Function

    Private Function Contains(fieldNames As String, fieldName As String) As Boolean
        Return Split(fieldNames).Any(Function(n) String.Equals(n, fieldName, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' The list with the field name added, unless it is already in it.
    ''' </summary>
    Public Function AddFieldNamesIfRequired(fieldNames As String, fieldName As String) As String
        If String.IsNullOrEmpty(fieldName) OrElse Contains(fieldNames, fieldName) Then Return fieldNames
        Dim names = Split(fieldNames)
        names.Add(fieldName)
        Return String.Join(",", names)
    End Function

    ''' <summary>
    ''' The list without the field name; Nothing when no name is left.
    ''' </summary>
    Public Function RemoveFieldNames(fieldNames As String, fieldName As String) As String
        Dim names = Split(fieldNames).Where(Function(n) Not String.Equals(n, fieldName, StringComparison.OrdinalIgnoreCase)).ToList()
        Return If(names.Count = 0, Nothing, String.Join(",", names))
    End Function

    <Extension()>
    Public Function ContainsReadOnlyFieldName(ri As RepresentationInformation, fieldName As String) As Boolean
        Return Contains(ri.ReadOnlyFields, fieldName)
    End Function

    <Extension()>
    Public Function ContainsDisabledFieldName(ri As RepresentationInformation, fieldName As String) As Boolean
        Return Contains(ri.DisabledFields, fieldName)
    End Function

    <Extension()>
    Public Function ContainsHiddenFieldName(ri As RepresentationInformation, fieldName As String) As Boolean
        Return Contains(ri.HiddenFields, fieldName)
    End Function

End Module
