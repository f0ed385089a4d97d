''' <summary>
''' Groups three three-letter document code strings as constants in one non-inheritable class.
''' </summary>
Public NotInheritable Class BelegkennzeichenFFEnum
    Public Const FFBestellung As String = "EBB"
    Public Const FFRetoure As String = "ELR"
    Public Const FFBeistellung As String = "EFF"
End Class
