Namespace PartControls.DataEdit.View

    ''' <summary>
    ''' Holds the per-field configuration values of a data edit part.
    ''' </summary>
    Public Interface IFieldHost
        Function GetConfigValue(Of T)(key As String, defaultValue As T) As T
        Sub SetConfigValue(Of T)(key As String, val As T)
        Sub SetConfigValue(key As String, val As String)
        Function TryGetConfigValue(key As String) As String
    End Interface

End Namespace
