' Backs the general page of a chart part's configuration dialog. It copies settings from a
' ChartPart into bindable properties and raises change notifications so the view stays in sync.
' Two fixed combo choices for grid lines and strip lines are each mapped onto a pair of per-axis
' booleans, in both directions. The list of selectable chart types is built on first read from the
' per-type allowed flags, so those flags must be set before the view first reads ChartItems.
' Validation checks only the category count.
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Renlarex.Shared.RealTimeData.Common.Interfaces

Namespace [Shared].Dialogs.PartConfiguration
    ''' <summary>
    ''' Everything is loaded in the constructor, so the view model is fully populated before any
    ''' binding reads it.
    ''' </summary>
    Friend Class ChartGeneralViewModel
        Inherits ViewModelBase

#Region "Fields"

        ''' <summary>
        ''' Reached only through Host.AppInfo during initialization, so it must be non-null whenever
        ''' a chart part is supplied.
        ''' </summary>
        Private _partControl As IPartControl
        ''' <summary>
        ''' Read once during initialization; none of the property setters write back to it.
        ''' </summary>
        Private _chartpart As ChartPart

        ''' <summary>
        ''' Bar is kept as the default when no chart part is supplied.
        ''' </summary>
        Private _chartType As ChartType = ChartType.Bar
        ''' <summary>
        ''' Stays Nothing until ChartItems is first read, then is reused for every later read.
        ''' </summary>
        Private _chartItems As Dictionary(Of ChartType, String)

        ''' <summary>
        ''' Typed as Object because it holds whatever the view enters. It starts as a Short zero but
        ''' is loaded as a string, and Validate checks it as an unsigned 16-bit value.
        ''' </summary>
        Private _numberOfCategories As Object = CShort(0)

        Private _showGridLinesCategoryAxis As Boolean
        Private _showGridLinesValueAxis As Boolean

        Private _isTerminalServer As Boolean
        Private _showAnimation As Boolean
        Private _show3D As Boolean

        Private _isNumberOfCategoriesVisible As Boolean

        ''' <summary>
        ''' These flags mark which chart types the chart part allows. SetChartItems is their reader,
        ''' and their setters raise no notifications.
        ''' </summary>
        Private _chartTypeBar As Boolean
        Private _chartTypeStackedBar As Boolean
        Private _chartTypeColumn As Boolean
        Private _chartTypeStackedColumn As Boolean
        Private _chartTypeLine As Boolean
        Private _chartTypeStackedLine As Boolean
        Private _chartTypeBubble As Boolean
        Private _chartTypePie As Boolean
        Private _chartTypeDoughnut As Boolean
        Private _chartTypeFunnel As Boolean
        Private _chartTypePyramid As Boolean
        Private _showStripLinesCategoryAxis As Boolean
        Private _showStripLinesValueAxis As Boolean

        ''' <summary>
        ''' Both combo lists are built on first access and then reused.
        ''' </summary>
        Private _gridLineComboItems As Dictionary(Of ShowGridLine, String) = Nothing
        Private _stripLineComboItems As Dictionary(Of ShowStripLine, String) = Nothing
#End Region

        ''' <summary>
        ''' Both arguments are stored before Initialize runs, because Initialize reads both.
        ''' </summary>
        Public Sub New(ByVal chartpart As ChartPart, ByVal partControl As IPartControl)

            _chartpart = chartpart
            _partControl = partControl

            Initialize()
        End Sub

        Private Sub Initialize()

            ' With no chart part, every property keeps its field default, for example ChartType
            ' Bar and zero categories.
            If _chartpart Is Nothing Then
                Return
            End If

            ' The IsInitialized guard keeps a repeated call from overwriting values the user has
            ' already edited.
            If Not IsInitialized Then

                ' The part's stored chart type is cast to the ChartType enumeration. The setter
                ' also announces that IsGridStripLineVisible has changed.
                ChartType = CType(_chartpart.ChartType, ChartType)

                ' The category-count input is offered only when the part has a title for the
                ' "others" category.
                IsNumberOfCategoriesVisible = Not String.IsNullOrEmpty(_chartpart.TitleCategoryOthers)

                ' The count is stored as a string, which passes through the NumberOfCategories
                ' setter and so marks the model dirty.
                NumberOfCategories = CStr(_chartpart.NumberOfCategories)

                ShowGridLinesCategoryAxis = _chartpart.ShowGridLinesCategoryAxis
                ShowGridLinesValueAxis = _chartpart.ShowGridLinesValueAxis

                ChartTypeBar = _chartpart.IsChartTypeBarAllowed
                ChartTypeStackedBar = _chartpart.IsChartTypeStackedBarAllowed
                ChartTypeColumn = _chartpart.IsChartTypeColumnAllowed
                ChartTypeStackedColumn = _chartpart.IsChartTypeStackedColumnAllowed
                ChartTypeLine = _chartpart.IsChartTypeLineAllowed
                ChartTypeStackedLine = _chartpart.IsChartTypeStackedLineAllowed
                ChartTypeBubble = _chartpart.IsChartTypeBubbleAllowed

                ChartTypePie = _chartpart.IsChartTypePieAllowed
                ChartTypeDoughnut = _chartpart.IsChartTypeDoughnutAllowed

                ShowStripLinesCategoryAxis = _chartpart.ShowStripLinesCategoryAxis
                ShowStripLinesValueAxis = _chartpart.ShowStripLinesValueAxis
                ' This must run before IsTerminalServer is set. On a terminal server client, that
                ' setter then forces ShowAnimation back to False, for example IsAnimated True
                ' still ends as False. Reversing the order would let IsAnimated win.
                ShowAnimation = _chartpart.IsAnimated

                IsTerminalServer = _partControl.Host.AppInfo.IsTerminalServerClient

                NumberOfCategories = CStr(_chartpart.NumberOfCategories)

                IsInitialized = True
            End If
        End Sub

#Region "Properties"
        Public Property ChartType() As ChartType
            Get
                Return _chartType
            End Get
            Set(ByVal value As ChartType)
                _chartType = value
                OnPropertyChanged("ChartType")
                ' IsGridStripLineVisible has no setter and depends only on ChartType, so its
                ' change has to be raised here.
                OnPropertyChanged("IsGridStripLineVisible")
            End Set
        End Property

        Public ReadOnly Property ChartItems() As Dictionary(Of ChartType, String)
            Get
                ' Built on first read, so it reflects the allowed-type flags as they stood at that
                ' moment. Changing a flag afterwards does not alter the list.
                If _chartItems Is Nothing Then
                    SetChartItems()
                End If

                Return _chartItems
            End Get
        End Property

        Public Property NumberOfCategories() As Object
            Get
                ' The raw stored value, whether a Short or a string, is passed through the shared
                ' integer formatter before the view sees it.
                Return Formatting.FormatInteger(_numberOfCategories)
            End Get
            Set(ByVal value As Object)
                _numberOfCategories = value
                ' Any assignment counts as an edit, including the assignments made during
                ' initialization.
                IsDirty = True
                OnPropertyChanged("NumberOfCategories")
            End Set
        End Property

        Public Property ShowGridLinesCategoryAxis() As Boolean
            Get
                Return _showGridLinesCategoryAxis
            End Get
            Set(ByVal value As Boolean)
                _showGridLinesCategoryAxis = value
                OnPropertyChanged("ShowGridLinesCategoryAxis")
            End Set
        End Property

        Public Property ShowGridLinesValueAxis() As Boolean
            Get
                Return _showGridLinesValueAxis
            End Get
            Set(ByVal value As Boolean)
                _showGridLinesValueAxis = value
                OnPropertyChanged("ShowGridLinesValueAxis")
            End Set
        End Property

        Public Property IsTerminalServer() As Boolean
            Get
                Return _isTerminalServer
            End Get
            Set(ByVal value As Boolean)
                _isTerminalServer = value
                OnPropertyChanged("IsTerminalServer")

                ' Turning terminal-server mode on also turns animation off. Turning it off leaves
                ' ShowAnimation as it is.
                If _isTerminalServer Then
                    ShowAnimation = False
                End If
            End Set
        End Property

        Public Property ShowAnimation() As Boolean
            Get
                Return _showAnimation
            End Get
            Set(ByVal value As Boolean)
                _showAnimation = value
                OnPropertyChanged("ShowAnimation")
            End Set
        End Property

        Public Property Show3D() As Boolean
            Get
                Return _show3D
            End Get
            Set(ByVal value As Boolean)
                _show3D = value
                OnPropertyChanged("Show3D")
            End Set
        End Property

        Public Property IsNumberOfCategoriesVisible() As Boolean
            Get
                Return _isNumberOfCategoriesVisible
            End Get
            Set(ByVal value As Boolean)
                _isNumberOfCategoriesVisible = value
                OnPropertyChanged("IsNumberOfCategoriesVisible")
            End Set
        End Property

        'checks if Strip-/Rasterlines combos should be visible
        Public ReadOnly Property IsGridStripLineVisible() As Boolean
            Get
                ' Returns False only for Pie and Doughnut, which have no axes to draw grid or
                ' strip lines on. Every other type returns True.
                Return Not (Me.ChartType = ChartType.Pie Or Me.ChartType = ChartType.Doughnut)
            End Get
        End Property

        ''' <summary>
        ''' None of the allowed-type setters notify the view; SetChartItems reads these flags once.
        ''' </summary>
        Public Property ChartTypeBar() As Boolean
            Get
                Return _chartTypeBar
            End Get
            Set(ByVal value As Boolean)
                _chartTypeBar = value
            End Set
        End Property

        Public Property ChartTypeStackedBar() As Boolean
            Get
                Return _chartTypeStackedBar
            End Get
            Set(ByVal value As Boolean)
                _chartTypeStackedBar = value
            End Set
        End Property

        Public Property ChartTypeColumn() As Boolean
            Get
                Return _chartTypeColumn
            End Get
            Set(ByVal value As Boolean)
                _chartTypeColumn = value
            End Set
        End Property

        Public Property ChartTypeStackedColumn() As Boolean
            Get
                Return _chartTypeStackedColumn
            End Get
            Set(ByVal value As Boolean)
                _chartTypeStackedColumn = value
            End Set
        End Property

        Public Property ChartTypeLine() As Boolean
            Get
                Return _chartTypeLine
            End Get
            Set(ByVal value As Boolean)
                _chartTypeLine = value
            End Set
        End Property

        Public Property ChartTypeStackedLine() As Boolean
            Get
                Return _chartTypeStackedLine
            End Get
            Set(ByVal value As Boolean)
                _chartTypeStackedLine = value
            End Set
        End Property

        Public Property ChartTypeBubble() As Boolean
            Get
                Return _chartTypeBubble
            End Get
            Set(ByVal value As Boolean)
                _chartTypeBubble = value
            End Set
        End Property

        Public Property ChartTypePie() As Boolean
            Get
                Return _chartTypePie
            End Get
            Set(ByVal value As Boolean)
                _chartTypePie = value
            End Set
        End Property

        Public Property ChartTypeDoughnut() As Boolean
            Get
                Return _chartTypeDoughnut
            End Get
            Set(ByVal value As Boolean)
                _chartTypeDoughnut = value
            End Set
        End Property

        Public Property ChartTypeFunnel() As Boolean
            Get
                Return _chartTypeFunnel
            End Get
            Set(ByVal value As Boolean)
                _chartTypeFunnel = value
            End Set
        End Property
        Public Property ChartTypePyramid() As Boolean
            Get
                Return _chartTypePyramid
            End Get
            Set(ByVal value As Boolean)
                _chartTypePyramid = value
            End Set
        End Property
        Public Property ShowStripLinesCategoryAxis() As Boolean
            Get
                Return _showStripLinesCategoryAxis
            End Get
            Set(ByVal value As Boolean)
                _showStripLinesCategoryAxis = value
                OnPropertyChanged("ShowStripLinesCategoryAxis")
            End Set
        End Property

        Public Property ShowStripLinesValueAxis() As Boolean
            Get
                Return _showStripLinesValueAxis
            End Get
            Set(ByVal value As Boolean)
                _showStripLinesValueAxis = value
                OnPropertyChanged("ShowStripLinesValueAxis")
            End Set
        End Property

#End Region

#Region "Methods"

        'add computed values to the collection, based on items set in designer
        Private Sub SetChartItems()
            ' The field is assigned before any Add call. Each Add goes through the ChartItems
            ' getter, which returns this instance because it is no longer Nothing; without this
            ' line the getter would call SetChartItems again.
            _chartItems = New Dictionary(Of ChartType, String)
            ' Only chart types whose flag is True are added, each with its localized display text.
            ' For example, with only Bar and Line allowed, the dictionary holds two entries.
            If Me.ChartTypeBubble Then
                ChartItems.Add(ChartType.Bubble, My.Resources.Resources.ChartBubble)
            End If
            If Me.ChartTypeDoughnut Then
                ChartItems.Add(ChartType.Doughnut, My.Resources.Resources.ChartDoughnut)
            End If
            If Me.ChartTypePie Then
                ChartItems.Add(ChartType.Pie, My.Resources.Resources.ChartPie)
            End If
            If Me.ChartTypeBar Then
                ChartItems.Add(ChartType.Bar, My.Resources.Resources.ChartHorizontalBar)
            End If
            If Me.ChartTypeStackedBar Then
                ChartItems.Add(ChartType.StackedBar, My.Resources.Resources.ChartHorizontalStackedBar)
            End If
            If Me.ChartTypeLine Then
                ChartItems.Add(ChartType.Line, My.Resources.Resources.ChartLine)
            End If
            If Me.ChartTypeStackedLine Then
                ChartItems.Add(ChartType.StackedLine, My.Resources.Resources.ChartStackedLine)
            End If
            If Me.ChartTypeColumn Then
                ChartItems.Add(ChartType.Column, My.Resources.Resources.ChartVerticalBar)
            End If
            If Me.ChartTypeStackedColumn Then
                ChartItems.Add(ChartType.StackedColumn, My.Resources.Resources.ChartVerticalStackedBar)
            End If
        End Sub

        ''' <summary>
        ''' Lazily built with the same pattern as ChartItems: four fixed entries with localized
        ''' texts.
        ''' </summary>
        Public ReadOnly Property GridLineComboItems As Dictionary(Of ShowGridLine, String)
            Get
                If _gridLineComboItems Is Nothing Then
                    SetGridLineComboItems()
                End If

                Return _gridLineComboItems
            End Get
        End Property

        Private Sub SetGridLineComboItems()
            _gridLineComboItems = New Dictionary(Of ShowGridLine, String)
            ' SetGridLineComboItems relies on _gridLineComboItems being assigned first, so these
            ' Add calls do not re-enter the builder through the getter.
            GridLineComboItems.Add(ShowGridLine.KeineRasterLinien, My.Resources.Resources.ShowNoGridLine)
            GridLineComboItems.Add(ShowGridLine.RubrikRasterLinien, My.Resources.Resources.ShowRubrikGridLine)
            GridLineComboItems.Add(ShowGridLine.GroessenRasterLinien, My.Resources.Resources.ShowValueGridLine)
            GridLineComboItems.Add(ShowGridLine.RubrikundGroessenReasterLinien, My.Resources.Resources.ShowRubrikAndValueGridLine)
        End Sub

        Public ReadOnly Property StripLineComboItems As Dictionary(Of ShowStripLine, String)
            Get
                If _stripLineComboItems Is Nothing Then
                    SetStripLineComboItems()
                End If

                Return _stripLineComboItems
            End Get
        End Property

        Private Sub SetStripLineComboItems()
            _stripLineComboItems = New Dictionary(Of ShowStripLine, String)
            StripLineComboItems.Add(ShowStripLine.KeineStripLinien, My.Resources.Resources.ShowNoStripLine)
            StripLineComboItems.Add(ShowStripLine.RubrikStripLinien, My.Resources.Resources.ShowRubrikStripLine)
            StripLineComboItems.Add(ShowStripLine.GroessenStripLinien, My.Resources.Resources.ShowValueStripLine)
            StripLineComboItems.Add(ShowStripLine.RubrikundGroessenStripLinien, My.Resources.Resources.ShowRubrikAndValueStripLine)
        End Sub
#End Region

#Region "Properties"
        ''' <summary>
        ''' Has no backing field. It is derived from the two grid-line axis flags on every read and
        ''' written back into them on every set. Setting the axis flags directly does not raise a
        ''' change for this property.
        ''' </summary>
        Public Property RasterLineType() As ShowGridLine
            Get
                Return GetRasterLineType()
            End Get
            Set(ByVal value As ShowGridLine)
                SetRasterLineType(value)
                Me.OnPropertyChanged("RasterLineType")
            End Set
        End Property

        Private Sub SetRasterLineType(ByVal value As ShowGridLine)
            ' Maps one combo choice onto both axis flags. For example, GroessenRasterLinien sets
            ' category False and value True, and GetRasterLineType then returns
            ' GroessenRasterLinien again.
            Select Case value
                Case ShowGridLine.RubrikundGroessenReasterLinien
                    Me.ShowGridLinesCategoryAxis = True
                    Me.ShowGridLinesValueAxis = True
                    Exit Select
                Case ShowGridLine.RubrikRasterLinien
                    Me.ShowGridLinesCategoryAxis = True
                    Me.ShowGridLinesValueAxis = False

                Case ShowGridLine.GroessenRasterLinien
                    Me.ShowGridLinesCategoryAxis = False
                    Me.ShowGridLinesValueAxis = True

                ' KeineRasterLinien and any other undefined value clear both axes.
                Case Else
                    Me.ShowGridLinesCategoryAxis = False
                    Me.ShowGridLinesValueAxis = False
            End Select
        End Sub

        Private Function GetRasterLineType() As ShowGridLine
            ' Both flags set takes priority. Otherwise the category axis is tested before the
            ' value axis, and neither flag gives KeineRasterLinien, so all four flag combinations
            ' map onto exactly one value.
            If ShowGridLinesCategoryAxis And ShowGridLinesValueAxis Then
                Return ShowGridLine.RubrikundGroessenReasterLinien
            ElseIf ShowGridLinesCategoryAxis Then
                Return ShowGridLine.RubrikRasterLinien
            ElseIf ShowGridLinesValueAxis Then
                Return ShowGridLine.GroessenRasterLinien
            Else
                Return ShowGridLine.KeineRasterLinien
            End If
        End Function

        ''' <summary>
        ''' No values are assigned explicitly, so the members are numbered 0 to 3 in declaration
        ''' order.
        ''' </summary>
        Public Enum ShowGridLine
            KeineRasterLinien
            RubrikRasterLinien
            GroessenRasterLinien
            RubrikundGroessenReasterLinien
        End Enum


        ''' <summary>
        ''' Like RasterLineType, this is computed from the two strip-line axis flags rather than
        ''' stored.
        ''' </summary>
        Public Property StripLineType() As ShowStripLine
            Get
                Return GetstripLineType()
            End Get
            Set(ByVal value As ShowStripLine)
                SetStripLineType(value)
                Me.OnPropertyChanged("StripLineType")
            End Set
        End Property

        ''' <summary>
        ''' The same mapping as SetRasterLineType, applied to the strip-line flags. For example,
        ''' RubrikStripLinien sets category True and value False.
        ''' </summary>
        Private Sub SetStripLineType(ByVal value As ShowStripLine)
            Select Case value
                Case ShowStripLine.RubrikundGroessenStripLinien
                    Me.ShowStripLinesCategoryAxis = True
                    Me.ShowStripLinesValueAxis = True

                Case ShowStripLine.RubrikStripLinien
                    Me.ShowStripLinesCategoryAxis = True
                    Me.ShowStripLinesValueAxis = False

                Case ShowStripLine.GroessenStripLinien
                    Me.ShowStripLinesCategoryAxis = False
                    Me.ShowStripLinesValueAxis = True

                ' KeineStripLinien and any other undefined value clear both strip-line axes.
                Case Else
                    Me.ShowStripLinesCategoryAxis = False
                    Me.ShowStripLinesValueAxis = False
            End Select
        End Sub

        ''' <summary>
        ''' Both True gives RubrikundGroessenStripLinien, category alone gives RubrikStripLinien,
        ''' value alone gives GroessenStripLinien, and neither gives KeineStripLinien.
        ''' </summary>
        Private Function GetstripLineType() As ShowStripLine
            If ShowStripLinesCategoryAxis And ShowStripLinesValueAxis Then
                Return ShowStripLine.RubrikundGroessenStripLinien
            ElseIf ShowStripLinesCategoryAxis Then
                Return ShowStripLine.RubrikStripLinien
            ElseIf ShowStripLinesValueAxis Then
                Return ShowStripLine.GroessenStripLinien
            Else
                Return ShowStripLine.KeineStripLinien
            End If
        End Function

        Public Enum ShowStripLine
            KeineStripLinien
            RubrikStripLinien
            GroessenStripLinien
            RubrikundGroessenStripLinien
        End Enum
#End Region

#Region "Overrides"
        ''' <summary>
        ''' Returns an error text for the named property, or Nothing when there is no error.
        ''' Properties other than NumberOfCategories always pass.
        ''' </summary>
        Protected Overrides Function Validate(ByVal propertyName As String) As String
            Dim hasError As Boolean = False

            Select Case propertyName
                Case "NumberOfCategories"
                    ' Validates the formatted getter value rather than the raw field. Only values
                    ' that parse as an unsigned 16-bit number, 0 through 65535, pass; for example
                    ' "70000" or "-1" fails.
                    hasError = Not Utilities.ValidateDataType.ValidateUInt16(Me.NumberOfCategories)


            End Select

            ' The same localized message is used for every failure.
            If hasError Then
                Return My.Resources.PleaseEnterValidValue
            End If

            Return Nothing
        End Function

        Private Sub ChartGeneralViewModel_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles Me.PropertyChanged
            Select Case e.PropertyName
                Case "ChartType"
            End Select
        End Sub
#End Region
    End Class
End Namespace
