' Builds a typed DataTable from a query result and its pivot metadata. Fields whose names end in
' "_TrafficLightValueField" are dropped, and the rest, ordered by Position, become columns typed
' by DataType. Each source row's values are converted into one reused object array, which is then
' added as a table row. Hidden columns are removed only after all rows are filled. A null result
' gives a table with no columns, and an empty row set gives one row of nulls. Errors are logged
' through TraceLog and rethrown.
Imports Renlarex.Core.Data
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations


Public Class PivotDataTableHelper
	''' <summary>
	''' Gibt einen DatenTable zurück, der anhand der Metadaten generiert wurde
	''' </summary>
	Public Shared Function RowSetToPivotData(ByVal data As DataQueryResult, ByVal metadata As PivotPart) As System.Data.DataTable
		Dim dataTable As DataTable = New DataTable()
		Try
			If Not data Is Nothing Then
				Dim list = (From x In metadata.Fields Where x.Name.EndsWith("_TrafficLightValueField") = False Order By x.Position).ToList()
				' Slot j matches column j of list, so every slot is overwritten for each row
				' before Rows.Add.
				Dim objArray = New Object(list.Count - 1) {}
				'build Table  
				Dim col As PivotPartField = Nothing
				Dim fieldValue As Object = Nothing
				For Each col In list
					Select Case col.DataType
						Case DataTypeExtended.DateTime, DataTypeExtended.Date
							dataTable.Columns.Add(col.Name, GetType(DateTime))

						Case DataTypeExtended.Boolean
							dataTable.Columns.Add(col.Name, GetType(Boolean))
						Case DataTypeExtended.Integer
							dataTable.Columns.Add(col.Name, GetType(Integer))
						Case DataTypeExtended.MoneyCH, DataTypeExtended.Decimal
							dataTable.Columns.Add(col.Name, GetType(Decimal))
						Case DataTypeExtended.Oid, DataTypeExtended.String, DataTypeExtended.Text, DataTypeExtended.IndexedString, DataTypeExtended.GridLabel, DataTypeExtended.Enumeration, DataTypeExtended.None
							dataTable.Columns.Add(col.Name, GetType(String))
						Case Else
							dataTable.Columns.Add(col.Name, GetType(String))
					End Select
				Next
				If Not data Is Nothing AndAlso Not data.Rows Is Nothing Then
					' A result with no rows still yields one all-null row.
					If data.Rows.Count = 0 Then
						For i As Integer = 0 To list.Count - 1
							objArray(i) = Nothing
						Next
						dataTable.Rows.Add(objArray)
					Else

						For Each row As Row In data.Rows
							For j As Integer = 0 To list.Count - 1
								col = list(j)
								fieldValue = row(col.Name)
								If col.DataType = DataTypeExtended.Decimal Then
									' Parsing uses the current culture. A null or unparsable
									' value throws, and the error is passed on to the caller.
									objArray(j) = Decimal.Parse(fieldValue.ToString())
								ElseIf TypeOf fieldValue Is DateTime Or TypeOf fieldValue Is DateTimeOffset Then
									' DateTimeOffset values go through their text form, so the
									' column receives a plain DateTime.
									objArray(j) = DateTime.Parse(fieldValue.ToString())
								ElseIf col.DataType = DataTypeExtended.Enumeration Then
									objArray(j) = Nothing
									' The last matching info with a non-null Reference wins. CType
									' throws if the raw value cannot become an Integer.
									For Each dtii As DataTypeIndexedInfo In col.DataTypeIndexedInfos
										If dtii.ReferenceId = CType(fieldValue, Integer) AndAlso dtii.Reference IsNot Nothing Then
											objArray(j) = dtii.Reference.Value
										End If
									Next
									' If no info matched, the cell stays Nothing. If a match has
									' empty text, the raw value is formatted instead.
									If objArray(j) IsNot Nothing Then
										If String.IsNullOrEmpty(objArray(j).ToString()) Then
											objArray(j) = Utilities.Formatting.Format(fieldValue, col.DataType, False)
										End If
									End If
								Else
									objArray(j) = Utilities.Formatting.Format(fieldValue, col.DataType, False)
								End If
							Next
							dataTable.Rows.Add(objArray)
						Next
					End If

				End If
				' Removal comes after filling because objArray positions follow the full list.
				' Removing a column earlier would shift the values into the wrong columns.
				For Each col In list.Where(Function(x) x.Visibility = Visibility.Hidden)
					dataTable.Columns.Remove(col.Name)
				Next

			End If
		Catch ex As Exception
			' Errors are logged and then passed on to the caller.
			TraceLog.LogError(ex)
			' A bare Throw keeps the original stack trace for the caller.
			Throw
		End Try

		Return dataTable
	End Function
End Class
