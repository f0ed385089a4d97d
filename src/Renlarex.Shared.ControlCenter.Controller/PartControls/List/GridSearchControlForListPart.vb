' Extends the grid's search box so that, after the base filter is built, each space-separated
' search term can also match list columns through extra criteria ORed onto that filter. Record
' columns get numeric variants of the term, with group separators removed or a zero fraction
' dropped, tested with Contains on a "DxFts_" prefixed property. Columns whose field has indexed
' infos get one clause per info: the term must occur in the info's reference text and the prefixed
' property must equal that info's Index. Any exception is logged and leaves the filter as the base
' class set it.
Imports System.Globalization
Imports DevExpress.Xpf.Grid
Imports System.Collections.Generic
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.View
Imports DevExpress.Data.Filtering
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.Core
Imports DevExpress.Xpf.Grid.Native
Imports System.Linq
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools


Namespace PartControls.List
    Public Class GridSearchControlForListPart : Inherits GridSearchControl
        ''' <summary>
        ''' Both separators come from the current UI culture's currency format and are fixed when
        ''' the control is created; for en-US they are "," and ".".
        ''' </summary>
        Private ReadOnly _groupSeperator As String = CultureInfo.CurrentUICulture.NumberFormat.CurrencyGroupSeparator
        Private ReadOnly _decimalSeperator As String = CultureInfo.CurrentUICulture.NumberFormat.CurrencyDecimalSeparator

        Protected Overrides Sub UpdateFilterCriteria()
            ' The base class builds its own filter first. Everything below is ORed onto it, so the
            ' extra terms can only widen the result.
            MyBase.UpdateFilterCriteria()

            ' Empty text or a missing column provider clears the filter.
            If String.IsNullOrEmpty(SearchText) Or ColumnProvider Is Nothing Then
                If Me.FilterCriteria IsNot Nothing Then
                    Me.FilterCriteria = Nothing
                End If
                Return
            End If

            Try
                ' Splitting on single spaces leaves empty entries where spaces repeat; the loops
                ' below skip them.
                Dim searchArr As String() = SearchText.Split(New Char() {" "c})
                Dim result As CriteriaOperator = Nothing

                ' The column provider and each column's DataContext are cast directly. A different
                ' type throws, and the Catch below logs it.
                For Each gridcolumn As GridColumnBase In DirectCast(ColumnProvider, GridControlColumnProviderBase).Columns
                    Dim viewModel As ListColumnViewModel = ((DirectCast(gridcolumn.DataContext, ListColumnViewModel)))
                    Dim simpleType = viewModel.DataTypeSimple
                    If simpleType = DataTypeSimple.Record Then
                        For Each searchString As String In searchArr
                            If String.IsNullOrEmpty(searchString) Then
                                Continue For
                            End If

                            Dim additiontalCriteria As CriteriaOperator = GetAdditionalCriteria(gridcolumn.FieldName, searchString)
                            If additiontalCriteria IsNot Nothing Then
                                result = result Or additiontalCriteria
                            End If
                        Next
                    Else
                        ' A non-record column takes part only when GetIndexedInfos finds infos for
                        ' it; otherwise it is skipped.
                        Dim indexedField As DataTypeIndexedInfos = GetIndexedInfos(viewModel)
                        If indexedField Is Nothing Then
                            Continue For
                        End If

                        For Each searchString As String In searchArr
                            If String.IsNullOrEmpty(searchString) Then
                                Continue For
                            End If

                            Dim additiontalCriteria As CriteriaOperator = GetAdditionalCriteria(gridcolumn.FieldName, searchString, indexedField)
                            If additiontalCriteria IsNot Nothing Then
                                result = result Or additiontalCriteria
                            End If
                        Next
                    End If

                Next

                If result IsNot Nothing Then
                    ' FilterCriteria is assigned once, at the end, so an exception anywhere above
                    ' leaves the base filter unchanged.
                    Me.FilterCriteria = Me.FilterCriteria Or result
                End If
            Catch ex As Exception

                TraceLog.Logger.LogError(ex.ToString())
            End Try

        End Sub

        ''' <summary>
        ''' Returns Nothing when the term gives no numeric variant, so plain words add nothing for
        ''' record columns. Trace with "," and ".": "1,234.00" loses its group separator, and
        ''' "1234.00" is added. Its Right(1) is not the decimal separator, the separator is at index
        ''' 4 and the remaining "00" parses to 0, so "1234" is added as well. "1.5" adds nothing,
        ''' because 5 is not zero.
        ''' </summary>
        Private Function GetAdditionalCriteria(ByVal fieldName As String, ByVal searchValue As String) As CriteriaOperator
            Dim searchStringList As List(Of String) = New List(Of String)

            Dim searchString As String = searchValue
            If searchString.Contains(_groupSeperator) Then
                searchString = searchString.Replace(_groupSeperator, "")
                searchStringList.Add(searchString)
            End If
            ' When Right(1) is the decimal separator, as for "12.", the term is added with every
            ' decimal separator removed.
            If searchString.Right(1) = _decimalSeperator Then
                searchStringList.Add(searchString.Replace(_decimalSeperator, ""))
            Else
                Dim n As Integer = searchString.IndexOf(_decimalSeperator, StringComparison.OrdinalIgnoreCase)
                Dim val As Decimal
                ' The condition n > 0 ignores a separator at the start. TryParse uses the current
                ' culture, not the UI culture.
                If n > 0 AndAlso Decimal.TryParse(searchString.Substring(n + 1), val) _
                    AndAlso val = 0D Then

                    searchStringList.Add(searchString.Substring(0, n))
                End If
            End If

            If searchStringList.Count = 0 Then
                Return Nothing
            End If

            Dim result As CriteriaOperator = Nothing

            For Each item As String In searchStringList
                ' Each variant becomes its own Contains test on the same prefixed property, and
                ' the tests are ORed together.
                Dim ftsOperand As OperandProperty = New OperandProperty("DxFts_" & fieldName)
                result = result Or New FunctionOperator(FunctionOperatorType.Contains, New CriteriaOperator() {ftsOperand, New OperandValue(item)})
            Next

            Return result
        End Function

        ''' <summary>
        ''' EditField wins when it is set; DisplayField is not consulted even if EditField does not
        ''' qualify. Infos are returned only for Language, DataRecord or StringList fields that have
        ''' infos.
        ''' </summary>
        Private Function GetIndexedInfos(ByVal columnViewModel As ListColumnViewModel) As DataTypeIndexedInfos
            If columnViewModel.EditField IsNot Nothing Then
                If columnViewModel.EditField.DataType = DataTypeDataRecord.Language AndAlso Not IsNothing(columnViewModel.EditField.DataTypeIndexedInfos) Then
                    Return columnViewModel.EditField.DataTypeIndexedInfos
                ElseIf columnViewModel.EditField.DataType = DataTypeDataRecord.DataRecord AndAlso Not IsNothing(columnViewModel.EditField.DataTypeIndexedInfos) Then
                    Return columnViewModel.EditField.DataTypeIndexedInfos
                ElseIf columnViewModel.EditField.DataType = DataTypeDataRecord.StringList AndAlso Not IsNothing(columnViewModel.EditField.DataTypeIndexedInfos) Then
                    Return columnViewModel.EditField.DataTypeIndexedInfos
                End If
            ElseIf columnViewModel.DisplayField IsNot Nothing Then
                If columnViewModel.DisplayField.DataType = DataTypeExtended.Language AndAlso Not IsNothing(columnViewModel.DisplayField.DataTypeIndexedInfos) Then
                    Return columnViewModel.DisplayField.DataTypeIndexedInfos
                ElseIf columnViewModel.DisplayField.DataType = DataTypeExtended.DataRecord AndAlso Not IsNothing(columnViewModel.DisplayField.DataTypeIndexedInfos) Then
                    Return columnViewModel.DisplayField.DataTypeIndexedInfos
                ElseIf columnViewModel.DisplayField.DataType = DataTypeExtended.StringList AndAlso Not IsNothing(columnViewModel.DisplayField.DataTypeIndexedInfos) Then
                    Return columnViewModel.DisplayField.DataTypeIndexedInfos
                End If
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Handles each info with a non-empty Reference.Value. Both Contains operands are
        ''' constants, so that half only asks whether the term occurs in the reference text, and the
        ''' clause comes down to the prefixed property being equal to the info's Index. Example:
        ''' with references "Alpha" (index 1) and "Beta" (index 2), the term "lph" matches rows
        ''' whose value is 1.
        ''' </summary>
        Private Function GetAdditionalCriteria(ByVal fieldName As String, ByVal searchValue As String, ByVal indexInfos As DataTypeIndexedInfos) As CriteriaOperator
            Dim result As CriteriaOperator = Nothing
            Dim indexInfo As DataTypeIndexedInfo
            For Each indexInfo In indexInfos
                If indexInfo.Reference Is Nothing Then
                    Continue For
                End If
                If String.IsNullOrEmpty(indexInfo.Reference.Value) Then
                    Continue For
                End If

                Dim referenceValue As String = indexInfo.Reference.Value
                Dim memberOperand As OperandValue = New OperandValue(referenceValue)
                Dim languageOperand As OperandValue = New OperandValue(searchValue)
                Dim containsTextIsLanguage As CriteriaOperator = CriteriaOperator.And(New FunctionOperator(FunctionOperatorType.Contains, New CriteriaOperator() {memberOperand, languageOperand}), New BinaryOperator(New OperandProperty("DxFts_" &
                    fieldName), New OperandValue(indexInfo.Index), BinaryOperatorType.Equal))
                result = result Or containsTextIsLanguage
            Next

            Return result
        End Function

    End Class
End Namespace
