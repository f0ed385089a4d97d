' Event data for an autocomplete lookup: the constructor stores the typed text, and the handler
' fills in the return text, column count, suggestion pairs and complete result.
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls

Namespace [Shared].Controls
   Friend Class GetAutoCompleteEntriesEventArgs
      Inherits EventArgs

      Public Sub New(ByVal inputText As String)
         Me.InputText = inputText
      End Sub

      Public Property InputText As String

      ''' <summary>
      ''' The part the entries were last queried for (empty unless set).
      ''' </summary>
      Public Property PreviousPartName As String

      Public Property ReturnText As String

      Public Property ColumnCount As Integer

      Public Property Suggestions As List(Of KeyValuePair(Of String, TempLookUpEntry))

      Public Property CompleteResult As KeyValuePair(Of String, TempLookUpEntry)
   End Class
End Namespace
