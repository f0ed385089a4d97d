''' <summary>
''' The ERP's config file in the common application data folder as it was when made; Restore puts it back
''' (or removes the file, or the folders made for it, when there was none).
''' </summary>
Public NotInheritable Class ErpConfigFile

    Public ReadOnly Path As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
                                                     "Contoso", "OfficeLine", "8.0", "OfficeLine.Config")
    Private ReadOnly _before As String
    Private ReadOnly _newFolder As String

    Public Sub New()
        _before = If(IO.File.Exists(Path), IO.File.ReadAllText(Path), Nothing)
        _newFolder = IO.Path.GetDirectoryName(Path)
        Do Until IO.Directory.Exists(IO.Path.GetDirectoryName(_newFolder))
            _newFolder = IO.Path.GetDirectoryName(_newFolder)
        Loop
        If IO.Directory.Exists(_newFolder) Then _newFolder = Nothing
    End Sub

    Public Sub Restore()
        If _before IsNot Nothing Then
            IO.File.WriteAllText(Path, _before)
        ElseIf _newFolder IsNot Nothing Then
            If IO.Directory.Exists(_newFolder) Then IO.Directory.Delete(_newFolder, True)
        ElseIf IO.File.Exists(Path) Then
            IO.File.Delete(Path)
        End If
    End Sub
End Class
