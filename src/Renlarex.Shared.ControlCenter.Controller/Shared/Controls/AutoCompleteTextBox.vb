' Each text change cancels any pending suggestion run and starts a fresh cancellation source.
' Input shorter than Threshold clears the popup and lists. Longer input asks
' GetAutoCompleteEntriesAsyncAction for entries and pushes them into the view model. Empty input
' also loads recent-list suggestions. A superseded run's cancellation is swallowed, and other
' exceptions go to the main dialog.
Imports System.Threading
Imports System.Windows.Controls

Namespace [Shared].Controls
Partial Friend Class AutoCompleteTextBox
    Implements IDisposable

    Private Async Sub NotifyTextboxTextChanged(sender As Object, e As TextChangedEventArgs)
        Try
            CancelSuggestionsTask()

            ' Create a new cancellation token source so that can cancel all the tasks
            ' when new characters are typed.
            _autoSuggestionsCancellationTokenSource = New CancellationTokenSource()
            Dim cancellationToken As CancellationToken = _autoSuggestionsCancellationTokenSource.Token

            ' With Threshold 3, typing "ab" (length 2) empties the popup and the list instead of
            ' querying.
            If AutoCompleteText1.Text.Length < Threshold Then
                ComboBox1.IsPopupOpen = False
                ComboBox1.Items.Clear()
                _autoCompletionList.Clear()
            Else
                ' Let the task run autocompletion suggestions
                Await ShowAutoCompleteSuggestionsAsync(cancellationToken)
            End If

            ' When Threshold is positive, empty text has already gone through the clearing branch,
            ' so the popup is emptied and then refilled with recent entries.
            If AutoCompleteText1.Text.Length <= 0 Then
                Await ShowRecentListSuggestionsAsync(cancellationToken)
            End If

            ' A cancelled run means a newer call already replaced the field, so clearing it here
            ' would drop that newer source.
            If Not cancellationToken.IsCancellationRequested Then
                ' Success !
                _autoSuggestionsCancellationTokenSource = Nothing
            End If
        Catch ex As OperationCanceledException
            ' Do Nothing
        Catch ex As Exception
            PartHelper.ExeptionToMainDialog(Me, ex)
        End Try
    End Sub

    Private Async Function ShowAutoCompleteSuggestionsAsync(cancellationToken As CancellationToken) As Task
        Dim aceArgs As New GetAutoCompleteEntriesEventArgs(AutoCompleteText1.Text)
        If GetAutoCompleteEntriesAsyncAction IsNot Nothing Then
            Await GetAutoCompleteEntriesAsyncAction(aceArgs, cancellationToken)
        End If

        ' Checked after the delegate returns, so results for text that has since changed are never
        ' applied.
        cancellationToken.ThrowIfCancellationRequested()

        If IsUiUpdateNecessary(aceArgs.InputText) Then
            ViewModel.ColumnCount = aceArgs.ColumnCount
            ViewModel.Suggestions = aceArgs.Suggestions
            ViewModel.CompleteResult = aceArgs.CompleteResult


            SuggestionsShowMode = ShowEntriesMode.Autocomplete
            ShowEntries(ShowEntriesMode.Autocomplete)
        End If
    End Function

End Class

End Namespace
