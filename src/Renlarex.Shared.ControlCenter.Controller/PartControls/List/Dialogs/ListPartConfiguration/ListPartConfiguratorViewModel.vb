' Holds the editable settings of a list part for the configuration dialog and validates them. The
' constructor copies title, refresh, SqlTop, read mode and record limit from the ListPart, decides
' which fields are visible, and clamps page size and record limit to bounds derived from the
' part's resource consumption index. Each visibility setter raises a change notification for the
' field it governs, because Validate only checks fields that are visible. The configurator reads
' these values back in Save.
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.ControlCenter.Controller.Tools

Namespace PartControls.List.Dialogs.ListPartConfiguration

    Friend Class ListPartConfiguratorViewModel
        Inherits ViewModelBase

        Private ReadOnly _listPart As ListPart
        ''' <summary>
        ''' Min, Default and Max bounds, built once in the constructor and used for clamping and
        ''' validation.
        ''' </summary>
        Private ReadOnly _resourceLimitPageSize As ResourceConsumptionLimit
        Private ReadOnly _resourceLimitRecordCount As ResourceConsumptionLimit

        ''' <summary>
        ''' Determines whether parameters of a datapart are visible. 
        ''' </summary>
        Public Property IsTitleParameterVisible() As Boolean
            Get
                Return _isTitleParameterVisible
            End Get
            Set(value As Boolean)
                SetValue(_isTitleParameterVisible, value, "IsTitleParameterVisible")
                ' Title is required only while this flag is set, so its validation depends on the
                ' flag.
                OnPropertyChanged("Title")
            End Set
        End Property
        Private _isTitleParameterVisible As Boolean

        Public Property Title() As String
            Get
                Return _title
            End Get
            Set(value As String)
                SetValue(_title, value, "Title")
            End Set
        End Property
        Private _title As String = String.Empty

        Public Property SqlTop() As Integer
            Get
                Return _sqlTop
            End Get
            Set(value As Integer)
                SetValue(_sqlTop, value, "SqlTop")
            End Set
        End Property
        Private _sqlTop As Integer = 0

        ''' <summary>
        ''' Is SqlTop property of part visible.
        ''' </summary>
        Public Property IsSqlTopVisible() As Boolean
            Get
                Return _isSqlTopVisible
            End Get
            Set(value As Boolean)
                SetValue(_isSqlTopVisible, value, "IsSqlTopVisible")
                OnPropertyChanged("SqlTop")
            End Set
        End Property
        Private _isSqlTopVisible As Boolean

        ''' <summary>
        ''' Stored as given but returned through FormatInteger, so bindings and Validate see the
        ''' formatted value.
        ''' </summary>
        Public Property Refresh() As Object
            Get
                Return Formatting.FormatInteger(_refresh)
            End Get
            Set(value As Object)
                SetValue(_refresh, value, "Refresh")
            End Set
        End Property
        Private _refresh As Object

        ''' <summary>
        ''' Is Refresh property of part visible.
        ''' </summary>
        Public Property IsRefreshVisible() As Boolean
            Get
                Return _isRefreshVisible
            End Get
            Set(value As Boolean)
                SetValue(_isRefreshVisible, value, "IsRefreshVisible")
                OnPropertyChanged("Refresh")
            End Set
        End Property
        Private _isRefreshVisible As Boolean = True

        Public Property ListPartMode() As Enumerations.ListPartReadMode
            Get
                Return _listPartMode
            End Get
            Set(value As Enumerations.ListPartReadMode)
                SetValue(_listPartMode, value, "ListPartMode")
                ' Record limit is shown only in Auskunft mode; switching to Auswahl hides it and
                ' turns off its validation.
                IsRecordLimitVisible = If(value = Enumerations.ListPartReadMode.Auskunft, True, False)
            End Set
        End Property
        Private _listPartMode As Enumerations.ListPartReadMode

        Public ReadOnly Property ListPartModeItems() As IEnumerable(Of ListPartModeComboBoxItem)
            Get
                ' Built on first access with two entries, Auskunft then Auswahl, each captioned
                ' from resources; later calls return the same collection.
                If _listPartModeItems Is Nothing Then
                    Dim listPartModeCategoryComboBoxItems As New ObjectModel.ObservableCollection(Of ListPartModeComboBoxItem)
                    listPartModeCategoryComboBoxItems.Add(New ListPartModeComboBoxItem(Enumerations.ListPartReadMode.Auskunft, My.Resources.Auskunft))
                    listPartModeCategoryComboBoxItems.Add(New ListPartModeComboBoxItem(Enumerations.ListPartReadMode.Auswahl, My.Resources.Auswahl))
                    _listPartModeItems = listPartModeCategoryComboBoxItems
                End If
                Return _listPartModeItems
            End Get
        End Property
        Private _listPartModeItems As IEnumerable(Of ListPartModeComboBoxItem)

        Public Property PageSize() As Integer
            Get
                Return _pageSize
            End Get
            Set(value As Integer)
                SetValue(_pageSize, value, "PageSize")
            End Set
        End Property
        Private _pageSize As Integer = 0

        Public Property IsPageSizeVisible() As Boolean
            Get
                Return _isPageSizeVisible
            End Get
            Set(value As Boolean)
                SetValue(_isPageSizeVisible, value, "IsPageSizeVisible")
                OnPropertyChanged("PageSize")
            End Set
        End Property
        Private _isPageSizeVisible As Boolean

        Public Property RecordLimit() As Integer
            Get
                Return _recordLimit
            End Get
            Set(value As Integer)
                SetValue(_recordLimit, value, "RecordLimit")
            End Set
        End Property
        Private _recordLimit As Integer = 0

        Public Property RecordLimitMax() As String
            Get
                Return _recordLimitMax
            End Get
            Set(value As String)
                SetValue(_recordLimitMax, value, "RecordLimitMax")
            End Set
        End Property
        Private _recordLimitMax As String = String.Empty

        Public Property IsRecordLimitVisible() As Boolean
            Get
                Return _isRecordLimitVisible
            End Get
            Set(value As Boolean)
                SetValue(_isRecordLimitVisible, value, "IsRecordLimitVisible")
                OnPropertyChanged("RecordLimit")
            End Set
        End Property
        Private _isRecordLimitVisible As Boolean

#Region "Construction & Initialization"

        Public Sub New()
            MyBase.New()

            ' The parameterless constructor always throws, so only the two-argument constructor
            ' yields a usable model.
            Throw New NotSupportedException("Only available in Debug DesignMode")
        End Sub

        Public Sub New(part As Part, partControl As IPartControl)
            MyBase.New()

            If part Is Nothing Then Throw New ArgumentNullException("part")
            If partControl Is Nothing Then Throw New ArgumentNullException("partControl")
            
            ' Throws InvalidCastException if part is not a ListPart.
            _listPart = CType(part, ListPart)
            Title = _listPart.Title

            ' Matches on the host's type name, so a title is editable and required only under a
            ' host whose type name contains ControlCenterPresenter.
            If partControl.Host.GetType().Name.Contains("ControlCenterPresenter") Then IsTitleParameterVisible = True

            IsSqlTopVisible = _listPart.CanUserEditSqlTop
            Refresh = _listPart.Refresh
            IsRefreshVisible = _listPart.CanUserEditRefresh

            ' Without a DataSource, SqlTop keeps its initial 0.
            If _listPart.DataSource IsNot Nothing Then SqlTop = _listPart.DataSource.SqlTop
            
            Dim resourceClass As Integer
            ' Both limits come from the same resource index, so page size and record count scale
            ' together.
            With New ResourceConsumptionLimitBuilderByWeightedFields()
                resourceClass = _listPart.GetResourceConsumptionIndex()
                _resourceLimitPageSize = .GetPageSize(resourceClass)
                _resourceLimitRecordCount = .GetRecordLimit(resourceClass)
            End With

            ListPartMode = _listPart.ReadMode

            ' An unset read mode is resolved from the control's parents: Auswahl if it has a
            ' data-edit or data-search parent, otherwise Auskunft. This cast requires the control
            ' to be a ListPartControl.
            If ListPartMode = Enumerations.ListPartReadMode.NotSet Then
                Dim listPartControl = CType(partControl, ListPartControl)
                If listPartControl.HasDataEditParent Or listPartControl.HasDataSearchParent Then
                    ListPartMode = Enumerations.ListPartReadMode.Auswahl
                Else
                    ListPartMode = Enumerations.ListPartReadMode.Auskunft
                End If
            End If

            ' Nothing above assigns PageSize, so it is still 0 here and takes the page-size
            ' Default.
            If PageSize <= 0 Then
                PageSize = _resourceLimitPageSize.Default
            ElseIf PageSize > _resourceLimitPageSize.Max Then
                PageSize = _resourceLimitPageSize.Max
            End If

            ' Display text for the upper limit, formatted from the record-count Max.
            RecordLimitMax = My.Resources.RecordLimitMaxFormat(_resourceLimitRecordCount.Max)
            ' A stored limit of 0 or less is not copied, so the model keeps 0 and the next step
            ' replaces it with the Default.
            If _listPart.RecordLimit > 0 Then
                RecordLimit = _listPart.RecordLimit
            End If
            ' With Default 200 and Max 1000, a stored 0 becomes 200 and a stored 5000 becomes
            ' 1000; values between 1 and Min are kept here and flagged later by Validate.
            If RecordLimit <= 0 Then
                RecordLimit = _resourceLimitRecordCount.Default
            ElseIf RecordLimit > _resourceLimitRecordCount.Max Then
                RecordLimit = _resourceLimitRecordCount.Max
            End If

            ' Page size stays hidden, which also disables its range check in Validate.
            IsPageSizeVisible = False
            IsRecordLimitVisible = If(ListPartMode = Enumerations.ListPartReadMode.Auskunft, True, False)

            ' Set only after every field and limit has been assigned.
            IsInitialized = True
        End Sub

#End Region

        ''' <summary>
        ''' Returns an error message for the named property, or whatever the base class returns when
        ''' no check here fails.
        ''' </summary>
        Protected Overrides Function Validate(propertyName As String) As String

            Select Case propertyName

                Case "Title"
                    If IsTitleParameterVisible Then
                        If String.IsNullOrEmpty(Title) Then Return My.Resources.PleaseEnterValidValue
                    End If

                Case "SqlTop"
                    If IsSqlTopVisible Then
                        ' SqlTop must fit an unsigned 16-bit value, 0 to 65535.
                        If ValidateDataType.ValidateUInt16(SqlTop) = False Then Return My.Resources.PleaseEnterValidValue
                    End If

                Case "Refresh"
                    If IsRefreshVisible Then
                        If ValidateDataType.ValidateUInt16(Refresh) = False Then Return My.Resources.PleaseEnterValidValue
                    End If

                Case "RecordLimit"
                    If IsRecordLimitVisible Then
                        ' Both bounds are inclusive: with Min 1 and Max 1000, both 1 and 1000
                        ' pass, while 0 and 1001 fail.
                        If RecordLimit > _resourceLimitRecordCount.Max Or RecordLimit < _resourceLimitRecordCount.Min Then
                            Return My.Resources.PleaseEnterValidValue
                        End If
                    End If

                Case "FetchFactor"
                    If IsPageSizeVisible Then
                        If PageSize > _resourceLimitPageSize.Max Or PageSize < _resourceLimitPageSize.Min Then _
                            Return My.Resources.PleaseEnterValidValue
                    End If

            End Select

            Return MyBase.Validate(propertyName)

        End Function

    End Class


End Namespace
