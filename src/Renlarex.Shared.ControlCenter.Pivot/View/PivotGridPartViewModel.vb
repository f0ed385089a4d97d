' Holds the bindable state of one pivot part: its metadata, the data table, the generated pivot
' grid fields, the chart row height, a title and a Mandant value. UpdatePivotFields turns each
' metadata field into a PivotGridField and publishes the list through PivotFields. It picks the
' area from the field type and sets summary, caption, sort, width, number format and a
' Border/TextEdit display template. Visibility is checked against PivotData's columns, so the data
' table should be set before the fields are rebuilt. Title reads from Metadata, so the Metadata
' setter also raises the Title notification.
Imports DevExpress.Xpf.PivotGrid
Imports Renlarex.Shared.Presentation.Infrastructure
Imports System.Windows
Imports System.Windows.Data
Imports System.Windows.Controls
Imports DevExpress.Xpf.Editors
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Core.Data

Namespace View
Public Class PivotGridPartViewModel
    Inherits ViewModelBase

#Region "private Felder"
    Private _metadata As PivotPart
    Private _pivotData As DataTable
    Private _pivotFields As IEnumerable(Of PivotGridField)
    Private _chartRowHeight As GridLength
    Private _title As String
    Private _mandant As String
#End Region

    ''' <summary>
    ''' Takes the part's metadata. The chart row height is stored in star units; -1 (not set, and
    ''' what ApplyGridColumnWidth stores for 1) gives the default of 1*.
    ''' </summary>
    Public Sub New(ByVal metadata As PivotPart)
        Me.Metadata = metadata
        ' Any negative ChartHeight gives 1*, not only -1. A value of 2 gives 2*, twice the share
        ' of a 1* row.
        Me.ChartRowHeight = New GridLength(If(metadata.ChartHeight < 0, 1, metadata.ChartHeight), GridUnitType.Star)
    End Sub


#Region "Public Functions"
    ''' <summary>
    ''' Rebuilds the entire list from Metadata on every call and replaces PivotFields. Because the
    ''' assignment sits after the Try block, an exception still publishes the fields built before it
    ''' failed.
    ''' </summary>
    Public Sub UpdatePivotFields()

        Dim fieldList As List(Of PivotGridField) = New List(Of PivotGridField)
        Try
            If Metadata IsNot Nothing Then
                Dim visible As Boolean
                Dim fieldName As String
                For Each field As PivotPartField In Metadata.Fields
                    fieldName = field.Name
                    visible = True
                    ' A field whose name is not a column of PivotData is dropped. While no data
                    ' table is set, no field is filtered out.
                    If PivotData IsNot Nothing Then
                        If Not PivotData.Columns.Contains(fieldName) Then
                            visible = False
                        End If
                    End If


                    ' Calculated fields never produce a grid field here.
                    If field.Type <> PivotPartFieldType.Calculated Then
                        If visible Then

                            Dim pivotField As PivotGridField = Nothing
                            Dim summaryTypeName As String = ""
                            ' Classification goes to the column area, Dimension to rows, Measure
                            ' to data and XAxis to a hidden filter field. Any other type leaves
                            ' pivotField Nothing, and the field is skipped.
                            Select Case CType(field.Type, PivotPartFieldType)
                                Case PivotPartFieldType.Classification
                                    pivotField = New PivotGridField(field.Name, FieldArea.ColumnArea)
                                Case PivotPartFieldType.Dimension
                                    pivotField = New PivotGridField(field.Name, FieldArea.RowArea)
                                Case PivotPartFieldType.Measure
                                    pivotField = New PivotGridField(field.Name, FieldArea.DataArea)
                                    pivotField.SummaryType = GetSummaryTypeFromField(CType(field.SubType, PivotPartFieldSubType))
                                    ' Only Count, Maximum and Minimum add a caption suffix; Sum
                                    ' shows the bare title. For example, title "Amount" with
                                    ' Maximum gives the caption "Amount (Max) ", with a trailing
                                    ' space.
                                    Select Case CType(field.SubType, PivotPartFieldSubType)
                                        Case PivotPartFieldSubType.Count
                                            summaryTypeName = My.Resources.Resources.Count
                                        Case PivotPartFieldSubType.Maximum
                                            summaryTypeName = "Max"
                                        Case PivotPartFieldSubType.Minimum
                                            summaryTypeName = "Min"
                                    End Select

                                Case PivotPartFieldType.XAxis
                                    pivotField = New PivotGridField(field.Name, FieldArea.FilterArea)
                                    pivotField.Visible = False
                            End Select

                            If pivotField IsNot Nothing Then
                                ' Field "Amount" becomes "AmountField". This name is also used to
                                ' build the border and cellContent element names in the template.
                                pivotField.Name = field.Name & "Field"
                                If String.IsNullOrWhiteSpace(summaryTypeName) Then
                                    pivotField.Caption = field.Title
                                Else
                                    pivotField.Caption = field.Title & " (" & summaryTypeName & ") "
                                End If
                                If field.SortAscending Then
                                    pivotField.SortOrder = FieldSortOrder.Ascending
                                Else
                                    pivotField.SortOrder = FieldSortOrder.Descending
                                End If
                                pivotField.Width = CType(field.Width, Double)

                                ' DecimalPlaces 2 gives "{0:N2}". A negative value gives "{0:N}",
                                ' which uses the culture's default number of decimals. The same
                                ' string formats both cells and field values.
                                If field.DataType = DataTypeExtended.Decimal Then
                                    Dim formatString As String = "{0:N"
                                    If field.DecimalPlaces >= 0 Then formatString = formatString & field.DecimalPlaces.ToString
                                    formatString = formatString & "}"
                                    pivotField.CellFormat = formatString
                                    pivotField.ValueFormat = formatString
                                End If

                                ' Each field gets its own template: an inactive in-place TextEdit
                                ' inside a Border, used for both value and data cells.
                                Dim ValueTemplate As DataTemplate = New DataTemplate
                                Dim border As New FrameworkElementFactory(GetType(Border))
                                border.Name = "border" & pivotField.Name

                                Dim cellContent As New FrameworkElementFactory(GetType(TextEdit))
                                cellContent.Name = "cellContent" & pivotField.Name
                                cellContent.SetValue(BaseEdit.EditModeProperty, EditMode.InplaceInactive)
                                cellContent.SetValue(FrameworkElement.VerticalAlignmentProperty, VerticalAlignment.Center)
                                ' Any other alignment value leaves the TextEdit's default
                                ' horizontal content alignment.
                                If field.Alignment = RealTimeData.Common.Enumerations.Alignment.Center Then
                                    cellContent.SetValue(Control.HorizontalContentAlignmentProperty, HorizontalAlignment.Center)
                                ElseIf field.Alignment = RealTimeData.Common.Enumerations.Alignment.Left Then
                                    cellContent.SetValue(Control.HorizontalContentAlignmentProperty, HorizontalAlignment.Left)
                                ElseIf field.Alignment = RealTimeData.Common.Enumerations.Alignment.Right Then
                                    cellContent.SetValue(Control.HorizontalContentAlignmentProperty, HorizontalAlignment.Right)
                                End If

                                ' Binds one way to the cell's DisplayText, so the text shown is
                                ' the grid's already formatted value, not the raw value.
                                cellContent.SetBinding(BaseEdit.EditValueProperty, New Binding("DisplayText") With {.Mode = BindingMode.OneWay})

                                border.AppendChild(cellContent)
                                ValueTemplate.VisualTree = border
                                pivotField.ValueTemplate = ValueTemplate
                                pivotField.CellTemplate = ValueTemplate


                                ' The Tag keeps the source metadata field, so a grid field can be
                                ' traced back to its definition.
                                pivotField.Tag = field
                                fieldList.Add(pivotField)
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' Errors are logged and not rethrown, so callers always get PivotFields assigned.
            TraceLog.LogError(ex)
        End Try

        PivotFields = fieldList

    End Sub

    ''' <summary>
    ''' Maps the metadata subtype to the grid's summary type. Any subtype not matched here falls
    ''' back to Sum.
    ''' </summary>
    Private Function GetSummaryTypeFromField(summaryType As PivotPartFieldSubType) As FieldSummaryType
        Select Case summaryType
            Case PivotPartFieldSubType.Count
                Return FieldSummaryType.Count
            Case PivotPartFieldSubType.Maximum
                Return FieldSummaryType.Max
            Case PivotPartFieldSubType.Minimum
                Return FieldSummaryType.Min
            Case PivotPartFieldSubType.Sum
                Return FieldSummaryType.Sum
        End Select
        Return FieldSummaryType.Sum
    End Function


#End Region

#Region "Deklaration der Properties"

    Public Property Metadata As PivotPart
        Get
            Return _metadata
        End Get
        Set(ByVal value As PivotPart)
            _metadata = value
            OnPropertyChanged("Metadata")
            ' Title has no field of its own and is derived from Metadata, so it is announced here
            ' as well.
            OnPropertyChanged("Title")
        End Set
    End Property
    Public Property PivotData As DataTable
        Get
            Return _pivotData
        End Get
        Set(ByVal value As DataTable)
            _pivotData = value
            OnPropertyChanged("PivotData")
        End Set
    End Property
    Public Property PivotFields As IEnumerable(Of PivotGridField)
        Get
            Return _pivotFields
        End Get
        Set(ByVal value As IEnumerable(Of PivotGridField))
            _pivotFields = value
            OnPropertyChanged("PivotFields")
        End Set
    End Property

    Public Property ChartRowHeight As GridLength
        Get
            Return _chartRowHeight
        End Get
        Set(ByVal value As GridLength)
            _chartRowHeight = value
            OnPropertyChanged("ChartRowHeight")
        End Set
    End Property

    Public ReadOnly Property Title As String
        Get
            ' Needs Metadata to be set; the value only changes when the Metadata setter raises the
            ' Title notification.
            Return Metadata.Title
        End Get
    End Property

    Public Property Mandant As String
        Get
            Return _mandant
        End Get
        Set(ByVal value As String)
            _mandant = value
            OnPropertyChanged("Mandant")
        End Set
    End Property

#End Region


End Class
End Namespace
