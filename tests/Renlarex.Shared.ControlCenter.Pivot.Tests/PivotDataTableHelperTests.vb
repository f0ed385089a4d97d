Imports Renlarex.Shared.ControlCenter.Pivot
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

''' <summary>
''' Checks how PivotDataTableHelper.RowSetToPivotData turns a query result and a pivot part's fields
''' into a typed DataTable.
''' </summary>
Public Class PivotDataTableHelperTests

    ''' <summary>
    ''' Fields are added in argument order, which in the order test differs from their Position
    ''' values.
    ''' </summary>
    Private Shared Function Part(ParamArray fields As PivotPartField()) As PivotPart
        Dim p As New PivotPart()
        For i As Integer = 0 To fields.Length - 1
            p.Fields.Add(fields(i))
        Next
        Return p
    End Function

    ''' <summary>
    ''' Sets Position on the given field and returns that same field, so the call can be nested
    ''' inside Part.
    ''' </summary>
    Private Shared Function Positioned(f As PivotPartField, position As Integer) As PivotPartField
        f.Position = position
        Return f
    End Function

    Private Shared Function Result(ParamArray rows As Row()) As DataQueryResult
        Dim set1 As New RowSet()
        For Each r In rows
            set1.Add(r)
        Next
        Return New DataQueryResult(set1, Nothing)
    End Function

    <Fact>
    Public Sub BuildsTypedColumnsInPositionOrderAndDropsHiddenAndTrafficLightFields()
        ' Fields are added as Amount, Name, Booked, Qty and the traffic-light field, with
        ' positions 2, 1, 3, 4, 0. The expected columns are Name, Amount, Booked. So Position sets
        ' the order, hidden Qty is dropped, and the traffic-light field is dropped although it is
        ' visible and first by position.
        Dim metadata = Part(Positioned(PivotExportControllerTests.Field("Amount", "Betrag", DataTypeExtended.Decimal), 2),
                            Positioned(PivotExportControllerTests.Field("Name", "Name", DataTypeExtended.String), 1),
                            Positioned(PivotExportControllerTests.Field("Booked", "Datum", DataTypeExtended.Date), 3),
                            Positioned(PivotExportControllerTests.Field("Qty", "Menge", DataTypeExtended.Integer, hidden:=True), 4),
                            Positioned(PivotExportControllerTests.Field("Amount_TrafficLightValueField", "Ampel", DataTypeExtended.Integer), 0))
        Dim row As New Row()
        row("Name") = "Nord"
        row("Amount") = 12.5D
        row("Booked") = New DateTime(2024, 3, 15, 10, 30, 0)
        row("Qty") = 7

        Dim table = PivotDataTableHelper.RowSetToPivotData(Result(row), metadata)

        Assert.Equal({"Name", "Amount", "Booked"}, table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal({GetType(String), GetType(Decimal), GetType(DateTime)}, table.Columns.Cast(Of DataColumn).Select(Function(c) c.DataType).ToArray())
        Assert.Equal(1, table.Rows.Count)
        Assert.Equal("Nord", table.Rows(0)("Name"))
        Assert.Equal(12.5D, table.Rows(0)("Amount"))
        ' The Date field is expected to keep the time of day it was given, in a DateTime column.
        Assert.Equal(New DateTime(2024, 3, 15, 10, 30, 0), table.Rows(0)("Booked"))
    End Sub

    <Fact>
    Public Sub EmptyResultGivesOneRowOfEmptyCells()
        Dim metadata = Part(PivotExportControllerTests.Field("Name", "Name", DataTypeExtended.String),
                            PivotExportControllerTests.Field("Qty", "Menge", DataTypeExtended.Integer))

        ' With no rows at all, the table still gets one row, and every cell in it is DBNull.
        Dim table = PivotDataTableHelper.RowSetToPivotData(Result(), metadata)

        Assert.Equal(1, table.Rows.Count)
        Assert.True(table.Rows(0).ItemArray.All(Function(v) v Is DBNull.Value))
    End Sub

    <Fact>
    Public Sub UnparsableDecimalIsPassedOnInsteadOfAPartialTable()
        Dim metadata = Part(PivotExportControllerTests.Field("Amount", "Betrag", DataTypeExtended.Decimal))
        Dim good As New Row()
        good("Amount") = 12.5D
        Dim bad As New Row()
        bad("Amount") = "n/a"

        ' The second row's "n/a" cannot become a Decimal. The FormatException is expected to leave
        ' the call, rather than a table holding only the first row being returned.
        Assert.Throws(Of FormatException)(Function() PivotDataTableHelper.RowSetToPivotData(Result(good, bad), metadata))
    End Sub

End Class
