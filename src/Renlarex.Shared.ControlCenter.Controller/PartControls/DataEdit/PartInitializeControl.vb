Namespace PartControls.DataEdit

    ''' <summary>
    ''' What the precreation of a data edit dialog hands to InitializeViewAsync: the actions to run
    ''' first, the precreated view (Data; Nothing when the actions take the place of the dialog), or
    ''' the exception of a failed precreation.
    ''' </summary>
    Friend Class PartInitializeControl

        Public Sub New(actions As WaitingTaskCollection)
            Me.Actions = actions
        End Sub

        Public ReadOnly Property Actions As WaitingTaskCollection

        Public Property Data As Object

        Public Property Exception As Exception

    End Class

End Namespace
