Imports System.IO
Imports System.Text
Imports Renlarex.Shared.ControlCenter.Pivot
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

''' <summary>
''' Checks the delimited text that PivotExportController.WriteDataTable writes for a table and a
''' pivot part.
''' </summary>
Public Class PivotExportControllerTests

    ''' <summary>
    ''' Friend, so the pivot helper tests reuse it. Only hidden changes Visibility; otherwise the
    ''' field keeps its default.
    ''' </summary>
    Friend Shared Function Field(name As String, title As String, dataType As DataTypeExtended, Optional hidden As Boolean = False) As PivotPartField
        Dim f As New PivotPartField()
        f.Name = name
        f.Title = title
        f.DataType = dataType
        If hidden Then f.Visibility = Visibility.Hidden
        Return f
    End Function

    Private Shared Function Export(table As DataTable, ParamArray fields As PivotPartField()) As String
        Dim part As New PivotPart()
        For Each f In fields
            part.Fields.Add(f)
        Next
        ' The output goes to a temp file that is read back with Encoding.Default. Finally deletes
        ' the file even when writing or reading throws.
        Dim path As String = IO.Path.GetTempFileName()
        Try
            PivotExportController.WriteDataTable(path, table, part)
            Return File.ReadAllText(path, Encoding.Default)
        Finally
            File.Delete(path)
        End Try
    End Function

    <Fact>
    Public Sub WritesVisibleMetadataColumnsInMetadataOrder()
        Dim table As New DataTable()
        table.Columns.Add("Qty", GetType(Integer))
        table.Columns.Add("Name", GetType(String))
        table.Columns.Add("Secret", GetType(String))
        table.Rows.Add(42, "Box ""A""", "x")
        table.Rows.Add(DBNull.Value, DBNull.Value, "y")

        Dim csv = Export(table,
                         Field("Name", "Kunde", DataTypeExtended.String),
                         Field("Qty", "Menge", DataTypeExtended.Integer),
                         Field("Secret", "Geheim", DataTypeExtended.String, hidden:=True),
                         Field("Missing", "Fehlt", DataTypeExtended.String))

        Dim nl = Environment.NewLine
        ' Expected: quoted titles in metadata order joined by ";". The text is quoted with its
        ' inner quotes doubled and the number is bare. The all-DBNull row becomes a lone ";".
        ' Hidden Secret is left out, and Missing, which has no table column, is skipped.
        Assert.Equal("""Kunde"";""Menge""" & nl & """Box """"A"""""";42" & nl & ";" & nl, csv)
    End Sub

    <Fact>
    Public Sub KeepsLineBreakOfTextAsLineFeedInsideQuotes()
        Dim table As New DataTable()
        table.Columns.Add("Note", GetType(String))
        table.Rows.Add("one" & Environment.NewLine & "two")

        Dim csv = Export(table, Field("Note", "Notiz", DataTypeExtended.String))

        ' The text's Environment.NewLine is expected inside the quotes as a bare vbLf, while each
        ' record still ends with Environment.NewLine.
        Assert.Equal("""Notiz""" & Environment.NewLine & """one" & vbLf & "two""" & Environment.NewLine, csv)
    End Sub

End Class
