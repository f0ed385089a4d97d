' Awaits a pending control-creation task, passes the created control to an optional callback, then
' assigns it to DataFieldControl.
Option Strict On
Option Explicit On

Imports System.Windows
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.Tools
Imports Renlarex.Shared.Tools.ExceptionHandling

Namespace PartControls.DataEdit.View

    Partial Friend Class DataEditField
        Inherits ViewModelBase
        Implements IAsyncInitializedViewModel

#Region "Fields"

#End Region

        Private Async Sub CreateDataControlAsync()
            If _createDataControlTask IsNot Nothing Then
                Dim dataFieldControlLocal = Await _createDataControlTask

                ' Cleared once the task has completed, so calls made afterwards skip creation
                ' entirely.
                _createDataControlTask = Nothing
                If _setViewModel IsNot Nothing Then
                    ' Runs before the property assignment, so the callback sees the control first.
                    _setViewModel(dataFieldControlLocal)
                End If

                DataFieldControl = dataFieldControlLocal
            End If

        End Sub


    End Class

End Namespace
