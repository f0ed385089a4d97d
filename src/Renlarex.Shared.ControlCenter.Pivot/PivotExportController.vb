' Writes a DataTable to a semicolon-separated file in the system default encoding, overwriting any
' existing file. Column order and header titles follow the metadata field order, not the table's
' column order. A field is written only when the table has a column of that name and the field is
' not hidden. Header titles are always quoted.
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Public Class PivotExportController
	Public Shared Sub WriteDataTable(path As String, datatable As DataTable, metadata As PivotPart)
		Dim delm As Char = ";"c
		Using sw As New IO.StreamWriter(path, False, System.Text.Encoding.Default)
			Dim colsCnt As Integer = datatable.Columns.Count
			Dim index As Integer = 0
			index = 0
			For Each c As PivotPartField In metadata.Fields
				If datatable.Columns.Contains(c.Name) AndAlso c.Visibility <> Visibility.Hidden Then
					index += 1
					' The delimiter goes before every written field except the first, counting
					' only fields that pass the filter.
					If index > 1 Then
						sw.Write(delm)
					End If
					sw.Write("""" & c.Title & """")
				End If
			Next
			sw.Write(sw.NewLine)
			For Each r As DataRow In datatable.Rows
				index = 0
				For Each c As PivotPartField In metadata.Fields
					If datatable.Columns.Contains(c.Name) AndAlso c.Visibility <> Visibility.Hidden Then
						index += 1
						If index > 1 Then
							sw.Write(delm)
						End If
						' A null value writes nothing, which leaves an empty cell between
						' delimiters.
						Dim itm As Object = r.Field(Of Object)(c.Name)
						If itm IsNot Nothing Then
							Dim itmStr As String = itm.ToString()
							' Only String and Text values are quoted, with inner quotes doubled.
							' For example, a"b becomes "a""b". Other values are written unquoted
							' through ToString.
							If c.DataType = DataTypeExtended.String Or c.DataType = DataTypeExtended.Text Then
								Dim itmStrForExcel As String = itmStr.Replace("""", """""")
								' A line break is written as a line feed, which Excel keeps inside the cell.
								itmStrForExcel = itmStrForExcel.Replace(Environment.NewLine, vbLf)
								sw.Write("""" & itmStrForExcel & """")
							Else
								sw.Write(itm)
							End If
						End If
					End If
				Next
				sw.Write(sw.NewLine)
			Next
		End Using
	End Sub
End Class
