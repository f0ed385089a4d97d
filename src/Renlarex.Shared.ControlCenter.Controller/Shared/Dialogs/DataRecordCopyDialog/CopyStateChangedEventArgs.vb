' Carries the outcome of a copy confirmation together with what is needed to perform the copy.
' That covers the user's choice (Aborted or Copy), the source data, the source and target key
' lists, the target matchcodes, the chosen option numbers and data-class and history-table
' details. The constructor fills most properties. DataClass2 and CopyDataFromTemplateRecord are
' not set there and keep their defaults, Nothing and False, unless assigned afterwards.
Imports Renlarex.Core.Data
Imports Renlarex.Shared.RealTimeData.Common

Namespace [Shared].Dialogs.DataRecordCopyDialog
	Public Class CopyStateChangedEventArgs
		Inherits EventArgs

		Public Enum CopyMessageBoxState
			Aborted
			Copy
		End Enum

		''' <summary>
		''' Key name and value pairs that identify the source record; KeysTo holds the same for the
		''' target.
		''' </summary>
		Public Property KeysFrom() As List(Of KeyValuePair(Of String, String))

		Public Property ParentKeysFrom() As List(Of KeyValuePair(Of String, String))

		Public Property KeysTo() As List(Of KeyValuePair(Of String, String))

		Public Property DataClass1() As DataClass

		Public Property DataClass2() As DataClass

		Public Property MatchcodesTo() As List(Of String)

		Public Property Options() As Integer()

		Public Property SourceData() As DataContainer

		Public Property DataRecordFullName() As String

		Public Property ClassNameForHistoryTable1() As String

		Public Property ClassNameForHistoryTable2() As String

		Public Property ClassKeysForHistoryTable1() As String

		Public Property ClassKeysForHistoryTable2() As String

		Public Property CopyDataFromTemplateRecord() As Boolean

		Public Property State() As CopyMessageBoxState

		''' <summary>
		''' The optional parentKeysFrom and dataRecordFullName stay Nothing when omitted. The four
		''' history-table strings are never Nothing after construction.
		''' </summary>
		Public Sub New(state As CopyMessageBoxState, source As DataContainer, fromKey As List(Of KeyValuePair(Of String, String)), toKeys As List(Of KeyValuePair(Of String, String)), dc As DataClass, matchcodeTo As List(Of String), options As Integer(), Optional parentKeysFrom As List(Of KeyValuePair(Of String, String)) = Nothing, Optional classNameForHistoryTable1 As String = Nothing, Optional classNameForHistoryTable2 As String = Nothing, Optional classKeysForHistoryTable1 As String = Nothing, Optional classKeysForHistoryTable2 As String = Nothing, Optional dataRecordFullName As String = Nothing)
			Me.State = state
			Me.DataClass1 = dc
			Me.SourceData = source
			Me.KeysFrom = fromKey
			Me.KeysTo = toKeys
			Me.Options = options
			Me.MatchcodesTo = matchcodeTo
			Me.ParentKeysFrom = parentKeysFrom
			Me.DataRecordFullName = dataRecordFullName
			' Nothing becomes String.Empty so readers can use these strings without null checks;
			' the next three blocks do the same.
			If classNameForHistoryTable1 Is Nothing Then
				Me.ClassNameForHistoryTable1 = String.Empty
			Else
				Me.ClassNameForHistoryTable1 = classNameForHistoryTable1
			End If
			If classNameForHistoryTable2 Is Nothing Then
				Me.ClassNameForHistoryTable2 = String.Empty
			Else
				Me.ClassNameForHistoryTable2 = classNameForHistoryTable2
			End If
			If classKeysForHistoryTable1 Is Nothing Then
				Me.ClassKeysForHistoryTable1 = String.Empty
			Else
				Me.ClassKeysForHistoryTable1 = classKeysForHistoryTable1
			End If
			If classKeysForHistoryTable2 Is Nothing Then
				Me.ClassKeysForHistoryTable2 = String.Empty
			Else
				Me.ClassKeysForHistoryTable2 = classKeysForHistoryTable2
			End If
		End Sub
	End Class
End Namespace
