Imports System.ComponentModel
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.ControlCenter.Controller.PartControls

''' <summary>
''' The rows of a list part reach the grid as a typed list whose columns come from the part's
''' fields (the descriptors the list's items source also hands out).
''' </summary>
Public Class ListPartDataLoadingTests

    ''' <summary>
    ''' The field is a ListPartField. withReference attaches a new, empty DataReference, and that is
    ''' all the reference tests below set up to get a text column for a non-text field.
    ''' </summary>
    Private Shared Function Field(name As String, type As DataTypeExtended, Optional withReference As Boolean = False) As FieldElement
        Dim f As New ListPartField() With {.Name = name, .DataType = type}
        If withReference Then f.DataReference = New DataReference()
        Return f
    End Function

    ''' <summary>
    ''' Each values entry is one row, read by position: value i is stored under the name of
    ''' fields(i). Every entry therefore needs at least as many values as there are fields, or the
    ''' index throws. Fields and rows then go together into ObservableTypedRows.
    ''' </summary>
    Private Shared Function Load(fields As FieldElement(), ParamArray values As Object()()) As ObservableTypedRows
        Dim rows As New List(Of Row)
        For Each rowValues In values
            Dim row As New Row()
            For i = 0 To fields.Length - 1
                row(fields(i).Name) = rowValues(i)
            Next
            rows.Add(row)
        Next
        Return New ObservableTypedRows(fields, rows)
    End Function

    <Fact>
    Public Sub RowsLoadWithOneTypedColumnPerFieldInFieldOrder()
        Dim fields = {Field("Name", DataTypeExtended.String), Field("Amount", DataTypeExtended.Decimal)}

        Dim list = Load(fields, {"Nord", 12.5D}, {"Süd", 3D})

        ' Columns are fetched through ITypedList, the route a bound grid takes. Passing Nothing as
        ' the list accessors asks for the top-level item properties.
        Dim columns = DirectCast(list, ITypedList).GetItemProperties(Nothing)
        Assert.Equal(2, list.Count)
        Assert.Equal({"Name", "Amount"}, columns.Cast(Of PropertyDescriptor).Select(Function(c) c.Name).ToArray())
        Assert.Equal(GetType(Decimal), columns("Amount").PropertyType)
        Assert.Equal("Süd", columns("Name").GetValue(list(1)))
        Assert.Equal(12.5D, columns("Amount").GetValue(list(0)))
    End Sub

    <Fact>
    Public Sub ReferenceFieldIsShownAsTextAndAnEditIsStoredInTheFieldsType()
        Dim fields = {Field("Country", DataTypeExtended.Integer, withReference:=True)}
        Dim list = Load(fields, {49})
        Dim country = DirectCast(list, ITypedList).GetItemProperties(Nothing)("Country")

        ' A reference field over an Integer is expected to show as a String column, so the stored
        ' 49 reads back as the text "49".
        Assert.Equal(GetType(String), country.PropertyType)
        Assert.Equal("49", country.GetValue(list(0)))

        country.SetValue(list(0), "41")

        ' The edit arrives as the text "41" but must land in the row as the Integer 41, the
        ' field's own type.
        Assert.Equal(41, list(0)("Country"))
    End Sub

    <Fact>
    Public Sub ClearedReferenceFieldIsStoredAsNothingAndClearedTextAsEmptyText()
        Dim fields = {Field("Country", DataTypeExtended.Integer, withReference:=True), Field("Code", DataTypeExtended.String, withReference:=True)}
        Dim list = Load(fields, {49, "DE"})
        Dim columns = DirectCast(list, ITypedList).GetItemProperties(Nothing)

        ' Empty text is expected to clear by field type: the Integer reference field is set to
        ' Nothing, while the String one keeps the empty text.
        columns("Country").SetValue(list(0), "")
        columns("Code").SetValue(list(0), "")

        Assert.Null(list(0)("Country"))
        Assert.Equal("", list(0)("Code"))
    End Sub

    <Fact>
    Public Sub MacroWriteToAnUnknownMetadataPathIsRefusedAndChangesNothing()
        Dim part As New ListPart() With {.Title = "Orders"}
        ' The field name starts with $Metadata but names a segment the handler does not accept. A
        ' False return is the refusal, and the unchanged title shows nothing was written.
        Dim args As New MacroInterpreter.MacroCallbackArgs(Nothing, MacroInterpreter.CallbackType.Field_SetFieldValue, "")
        args.SetFieldValueParams.FieldName = "$Metadata.$Other.Title"
        args.SetFieldValueParams.Value = "Returns"

        Assert.False(NavigationPartMacroCallbackHandler.HandleMetadata(args, part, part.Fields))
        Assert.Equal("Orders", part.Title)
    End Sub

End Class
