Imports System.Collections.ObjectModel
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.TrafficLightConfiguration
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace [Shared].Dialogs.PartConfiguration

    ''' <summary>
    ''' The settings dialog of a list or chart part: title, refresh, SQL top and frozen columns, the shown
    ''' and hidden columns, the buttons on and off the button bar, the chart options and the traffic
    ''' light of the chart's value field. PartConfigurator writes it back into the part on OK.
    ''' </summary>
    Friend Class PartConfiguratorViewModel
        Inherits ViewModelBase

        ''' <summary>
        ''' The part being configured. The constructor copies its values into the fields below, and
        ''' the two visibility flags read it directly.
        ''' </summary>
        Private ReadOnly _metadata As Part
        ''' <summary>
        ''' The numeric settings are held as text formatted with the current culture; this class
        ''' does no parsing.
        ''' </summary>
        Private _title As String
        Private _refresh As String
        Private _sqlTop As String
        Private _frozenColumnCount As String
        ''' <summary>
        ''' LoadColumns puts each column into at most one of these lists by its Visibility. A field
        ''' whose Visibility is neither Visible nor Hidden appears in neither list.
        ''' </summary>
        Private _selectedColumns As New ObservableCollection(Of ColumnItem)()
        Private _availableColumns As New ObservableCollection(Of ColumnItem)()
        ''' <summary>
        ''' A button counts as selected when its ButtonPosition is above 0 and as available
        ''' otherwise.
        ''' </summary>
        Private _selectedButtons As New ObservableCollection(Of ButtonItem)()
        Private _availableButtons As New ObservableCollection(Of ButtonItem)()

        ''' <summary>
        ''' Only ListPart and ChartPart are recognised. For any other part there are no columns or
        ''' buttons, FrozenColumnCount stays Nothing and SqlTop is "0".
        ''' </summary>
        Public Sub New(metadata As Part, part As IPartControl)
            _metadata = metadata
            _title = metadata.Title
            _refresh = metadata.Refresh.ToString(Globalization.CultureInfo.CurrentCulture)

            Dim listPart = TryCast(metadata, ListPart)
            Dim chartPart = TryCast(metadata, ChartPart)
            Dim dataSource As DataSource = Nothing
            Dim fields As IEnumerable(Of FieldElement) = Enumerable.Empty(Of FieldElement)()
            Dim functionSet As FunctionSet = Nothing
            Dim exportButtons As ExportButtons = Nothing
            If listPart IsNot Nothing Then
                dataSource = listPart.DataSource
                fields = listPart.Fields.Cast(Of FieldElement)()
                functionSet = listPart.FunctionSet
                exportButtons = listPart.ExportButtons
                _frozenColumnCount = listPart.FrozenColumnCount.ToString(Globalization.CultureInfo.CurrentCulture)
            ElseIf chartPart IsNot Nothing Then
                dataSource = chartPart.DataSource
                fields = chartPart.Fields.Cast(Of FieldElement)()
                functionSet = chartPart.FunctionSet
                exportButtons = chartPart.ExportButtons
                _frozenColumnCount = chartPart.FrozenColumnCount.ToString(Globalization.CultureInfo.CurrentCulture)
                ' Only a chart part gets ChartSpecific; the read-only auto-properties can be
                ' assigned because this is the constructor.
                ChartSpecific = New ChartGeneralViewModel(chartPart, part)
                ' The first field whose TrafficLight is not -1 is the one offered. With fields A
                ' (-1), B (2) and C (0), the presenter is built for B.
                Dim trafficLightField = chartPart.Fields.FirstOrDefault(Function(f) f.TrafficLight <> -1)
                If trafficLightField IsNot Nothing Then
                    Me.TrafficLightField = New TrafficLightConfigurationPresenter(trafficLightField)
                End If
            End If
            ' "0" when the part has no data source.
            _sqlTop = If(dataSource IsNot Nothing, dataSource.SqlTop.ToString(Globalization.CultureInfo.CurrentCulture), "0")

            LoadColumns(fields, dataSource)
            LoadButtons(functionSet, exportButtons)
            ' Set only after the texts and all four lists are filled.
            IsInitialized = True
        End Sub

        Private Sub LoadColumns(fields As IEnumerable(Of FieldElement), dataSource As DataSource)
            ' Sort marks come from the data source's OrderFields. Without a data source every
            ' column has neither ascending nor descending set.
            Dim orderFields = If(dataSource IsNot Nothing, dataSource.OrderFields, Nothing)
            ' Shown columns follow their Position; hidden ones are sorted by Title.
            For Each field In fields.Where(Function(f) f.Visibility = Visibility.Visible).OrderBy(Function(f) f.Position)
                _selectedColumns.Add(CreateColumn(field, orderFields))
            Next
            For Each field In fields.Where(Function(f) f.Visibility = Visibility.Hidden).OrderBy(Function(f) f.Title)
                _availableColumns.Add(CreateColumn(field, orderFields))
            Next
        End Sub

        Private Shared Function CreateColumn(field As FieldElement, orderFields As OrderFields) As ColumnItem
            ' The first order field with the same name wins. An order field Descending gives
            ' ascending False and descending True; a FilterType above Disabled gives True for the
            ' third argument.
            Dim order = If(orderFields IsNot Nothing, orderFields.FirstOrDefault(Function(o) o.Name = field.Name), Nothing)
            Return New ColumnItem(field.Name, field.Title, field.FilterType > FilterType.Disabled,
                                  order IsNot Nothing AndAlso order.Direction = OrderDirectionType.Ascending,
                                  order IsNot Nothing AndAlso order.Direction = OrderDirectionType.Descending)
        End Function

        Private Sub LoadButtons(functionSet As FunctionSet, exportButtons As ExportButtons)
            Dim selected As New List(Of ButtonItem)()
            If functionSet IsNot Nothing AndAlso functionSet.Functions IsNot Nothing Then
                For Each func In functionSet.Functions
                    ' True marks a function button and carries the function set's key. Export
                    ' buttons get False and an empty key, and use their Name as the key value.
                    Dim item As New ButtonItem(func.KeyValue, func.Name, func.Title, func.ButtonPosition, True, functionSet.KeyValue)
                    ' A position of 0 or below puts the button in the available list, which keeps
                    ' the source order.
                    If func.ButtonPosition > 0 Then selected.Add(item) Else _availableButtons.Add(item)
                Next
            End If
            If exportButtons IsNot Nothing Then
                For Each button In exportButtons
                    Dim item As New ButtonItem(button.Name, button.Name, button.Title, button.ButtonPosition, False, String.Empty)
                    If button.ButtonPosition > 0 Then selected.Add(item) Else _availableButtons.Add(item)
                Next
            End If
            ' Functions and export buttons are sorted together by Position. OrderBy is stable, so
            ' a function and an export button with equal positions keep the function first.
            For Each item In selected.OrderBy(Function(b) b.Position)
                _selectedButtons.Add(item)
            Next
        End Sub

        ''' <summary>
        ''' Each setter goes through SetValue, which stores the value in the backing field.
        ''' </summary>
        Public Property Title As String
            Get
                Return _title
            End Get
            Set(value As String)
                SetValue(_title, value, "Title")
            End Set
        End Property

        Public Property Refresh As String
            Get
                Return _refresh
            End Get
            Set(value As String)
                SetValue(_refresh, value, "Refresh")
            End Set
        End Property

        Public Property SqlTop As String
            Get
                Return _sqlTop
            End Get
            Set(value As String)
                SetValue(_sqlTop, value, "SqlTop")
            End Set
        End Property

        Public Property FrozenColumnCount As String
            Get
                Return _frozenColumnCount
            End Get
            Set(value As String)
                SetValue(_frozenColumnCount, value, "FrozenColumnCount")
            End Set
        End Property

        ''' <summary>
        ''' Controls only whether Refresh is offered for editing; the Refresh text is loaded either
        ''' way.
        ''' </summary>
        Public ReadOnly Property IsRefreshVisible As Boolean
            Get
                Return _metadata.CanUserEditRefresh
            End Get
        End Property

        Public ReadOnly Property IsSqlTopVisible As Boolean
            Get
                Return _metadata.CanUserEditSqlTop
            End Get
        End Property

        ''' <summary>
        ''' A setter replaces the whole collection; LoadColumns and LoadButtons only fill the
        ''' collections created with the fields.
        ''' </summary>
        Public Property SelectedColumns As ObservableCollection(Of ColumnItem)
            Get
                Return _selectedColumns
            End Get
            Set(value As ObservableCollection(Of ColumnItem))
                SetValue(_selectedColumns, value, "SelectedColumns")
            End Set
        End Property

        Public Property AvailableColumns As ObservableCollection(Of ColumnItem)
            Get
                Return _availableColumns
            End Get
            Set(value As ObservableCollection(Of ColumnItem))
                SetValue(_availableColumns, value, "AvailableColumns")
            End Set
        End Property

        Public Property SelectedButtons As ObservableCollection(Of ButtonItem)
            Get
                Return _selectedButtons
            End Get
            Set(value As ObservableCollection(Of ButtonItem))
                SetValue(_selectedButtons, value, "SelectedButtons")
            End Set
        End Property

        Public Property AvailableButtons As ObservableCollection(Of ButtonItem)
            Get
                Return _availableButtons
            End Get
            Set(value As ObservableCollection(Of ButtonItem))
                SetValue(_availableButtons, value, "AvailableButtons")
            End Set
        End Property

        ''' <summary>
        ''' The chart options; Nothing for a list part.
        ''' </summary>
        Public ReadOnly Property ChartSpecific As ChartGeneralViewModel

        ''' <summary>
        ''' The traffic light of the chart's value field; Nothing when no field shows one.
        ''' </summary>
        Public ReadOnly Property TrafficLightField As TrafficLightConfigurationPresenter

    End Class

End Namespace
