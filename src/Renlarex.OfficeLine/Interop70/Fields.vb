Imports Renlarex.OfficeLine.Shared

Namespace Interop70

    ' The fields of the partial facade classes that their members use but that their own files do not
    ' declare (as in Interop80\Fields.vb).

    Partial Public Class ErrorCollection
        Private _realCollection As ApplicationStateInfo

        ''' <summary>
        ''' Number under which a VB runtime error (zero or positive VBA number) is recorded, so it
        ''' cannot be mistaken for one of the application's own error numbers.
        ''' </summary>
        Private Const errRuntime As Integer = -2147221504 + 1 ' vbObjectError + 1
    End Class

End Namespace
