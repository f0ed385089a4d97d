Imports System.Collections.ObjectModel
Imports Renlarex.Core.Interfaces

Namespace [Shared].Controls.FilterConfiguration
    Partial Friend Class FilterConfigurationViewModel2

#Region "Filter statusses"

        Private _filterStatusApplyText As Boolean

        ''' <summary>
        ''' The change handlers set this opposite to FilterStatusSaveText. ReApplyFilterSettings
        ''' clears it on its own after a successful apply.
        ''' </summary>
        Public Property FilterStatusApplyText As Boolean
            Get
                Return _filterStatusApplyText
            End Get
            Set
                SetValue(_filterStatusApplyText, Value)
            End Set
        End Property

        Private _filterStatusApply As Boolean

        ''' <summary>
        ''' Enabled state of the apply action. FilterItemsChanged copies FilterStatusSave into it,
        ''' and InitFilterSettings sets it True on the field path. The restore path neither reads
        ''' nor writes it through the part service, so it keeps its previous value there.
        ''' </summary>
        Public Property FilterStatusApply As Boolean
            Get
                Return _filterStatusApply
            End Get
            Set
                SetValue(_filterStatusApply, Value)
            End Set
        End Property

        Private _filterStatusSaveText As Boolean

        ''' <summary>
        ''' True while EditedUserFilter holds a non-blank name that is not among UserFilters. While
        ''' it is set, AcceptChanges records no current user filter in the service, and
        ''' CreateInfoText shows the generic label instead of the name.
        ''' </summary>
        Public Property FilterStatusSaveText As Boolean
            Get
                Return _filterStatusSaveText
            End Get
            Set
                SetValue(_filterStatusSaveText, Value)
            End Set
        End Property

        Private _filterStatusRecycle As Boolean

        ''' <summary>
        ''' True when the rows match a saved named filter, after selecting, saving or restoring one.
        ''' FilterItemsChanged clears it on any row edit.
        ''' </summary>
        Public Property FilterStatusRecycle As Boolean
            Get
                Return _filterStatusRecycle
            End Get
            Set
                SetValue(_filterStatusRecycle, Value)
            End Set
        End Property

        Private _filterStatusSave As Boolean

        ''' <summary>
        ''' False as soon as any row reports validation errors, which also disables apply.
        ''' </summary>
        Public Property FilterStatusSave As Boolean
            Get
                Return _filterStatusSave
            End Get
            Set
                SetValue(_filterStatusSave, Value)
            End Set
        End Property

        Private _filterStatusReset As Boolean

        ''' <summary>
        ''' Driven by OnInfoChanged from the button label, and restored from the part service on
        ''' initialization.
        ''' </summary>
        Public Property FilterStatusReset As Boolean
            Get
                Return _filterStatusReset
            End Get
            Set
                SetValue(_filterStatusReset, Value)
            End Set
        End Property

        Private _filterStatusLoadFilterBox As Boolean

        ''' <summary>
        ''' Set by UpdateUserFilters to whether at least one saved name exists.
        ''' </summary>
        Public Property FilterStatusLoadFilterBox As Boolean
            Get
                Return _filterStatusLoadFilterBox
            End Get
            Set
                SetValue(_filterStatusLoadFilterBox, Value)
            End Set
        End Property

#End Region

        Private _isOpen As Boolean

        ''' <summary>
        ''' Closing also unchecks IsChecked. Opening leaves IsChecked as it is. A change is raised
        ''' on every set.
        ''' </summary>
        Public Property IsOpen() As Boolean
            Get
                Return _isOpen
            End Get
            Set
                If Not Value Then
                    IsChecked = Value
                End If
                _isOpen = Value
                OnPropertyChanged(NameOf(IsOpen))
            End Set
        End Property

        Private _isChecked As Boolean

        ''' <summary>
        ''' Cleared through the IsOpen setter whenever the panel closes.
        ''' </summary>
        Public Property IsChecked() As Boolean
            Get
                Return _isChecked
            End Get
            Set
                SetValue(_isChecked, Value)
            End Set
        End Property

#Region "Statemachine"
        ''' <summary>
        ''' IsApplyStarted mutes FilterItemsChanged during an apply. IsChanging makes
        ''' CurrentUserFilter read as empty while rows change. IsRemoving makes AcceptChanges clear
        ''' the service filters. IsInitializing blocks OnEditedUserFilterChanged.
        ''' </summary>
        Private Property IsApplyStarted As Boolean = False
        ''' <summary>
        ''' Held True while SaveCustomFilter stores a filter.
        ''' </summary>
        Private Property IsSaving As Boolean = False
        ''' <summary>
        ''' Set around FilterItemsChanged in both change handlers.
        ''' </summary>
        Private Property IsChanging As Boolean = False
        Private Property IsRemoving As Boolean = False
        Private Property IsInitializing As Boolean = False
#End Region

        Private _userFilters As ObservableCollection(Of UserFilterEntry)

        ''' <summary>
        ''' Holds one entry per saved configuration of the part, rebuilt and sorted by name in
        ''' UpdateUserFilters. Name lookups against EditedUserFilter are case-sensitive.
        ''' </summary>
        Public Property UserFilters As ObservableCollection(Of UserFilterEntry)
            Get
                Return _userFilters
            End Get
            Set
                SetValue(_userFilters, Value)
            End Set
        End Property

        Private _currentUserFilter As String

        ''' <summary>
        ''' The name last adopted by AcceptChanges from EditedUserFilter, or set during restore. It
        ''' differs from the name currently typed or chosen.
        ''' </summary>
        Public Property CurrentUserFilter As String
            Get
                ' Reads as an empty string while IsChanging is set, whatever name is stored.
                If IsChanging Then
                    Return ""
                End If
                Return _currentUserFilter
            End Get

            Set
                SetValue(_currentUserFilter, Value)
            End Set
        End Property

        Private _editedUserFilter As String

        ''' <summary>
        ''' The setter always runs OnEditedUserFilterChanged, which reloads the rows when the name
        ''' matches a saved filter. Assign _editedUserFilter to change the name without that.
        ''' </summary>
        Public Property EditedUserFilter As String
            Get
                Return _editedUserFilter
            End Get
            Set(value As String)
                ' Stored before the handler runs, because OnEditedUserFilterChanged reads
                ' EditedUserFilter to decide whether to reload the rows.
                _editedUserFilter = value
                OnEditedUserFilterChanged()
                ' Raised after the handler, so listeners see the name only once the rows and
                ' status flags have been updated.
                OnPropertyChanged(NameOf(EditedUserFilter))
            End Set
        End Property

        Private _filterItems As ObservableCollection(Of FilterSettingsItem2)

        ''' <summary>
        ''' Initialize attaches OnFilterItemsChanged to the collection it creates, and the other
        ''' methods clear and refill that instance rather than replacing it.
        ''' </summary>
        Public Property FilterItems As ObservableCollection(Of FilterSettingsItem2)
            Get
                Return _filterItems
            End Get
            Set
                SetValue(_filterItems, Value)
            End Set
        End Property


        Private _partMinHeight As Double

        ''' <summary>
        ''' Copied from the part's MinimumHeight when Initialize binds a filterable part.
        ''' </summary>
        Public Property PartMinHeight As Double
            Get
                Return _partMinHeight
            End Get
            Private Set
                SetValue(_partMinHeight, Value)
            End Set
        End Property


        Private _filterToggleButtonWidth As Double

        Public Property FilterToggleButtonWidth As Double
            Get
                Return _filterToggleButtonWidth
            End Get
            Set
                SetValue(_filterToggleButtonWidth, Value)
            End Set
        End Property

        Private _filterConfigMaxWidth As Double

        ''' <summary>
        ''' Written only through RefreshFilterConfigMaxWidth, which Initialize calls after Model is
        ''' set.
        ''' </summary>
        Public Property FilterConfigMaxWidth As Double
            Get
                Return _filterConfigMaxWidth
            End Get
            Private Set
                SetValue(_filterConfigMaxWidth, Value)
            End Set
        End Property

        ''' <summary>
        ''' Never below 700: a layout width of 500 gives 700, and 900 gives 900. Model must be set.
        ''' </summary>
        Public Sub RefreshFilterConfigMaxWidth()
            ' A part without a layout falls back to the minimum width.
            If Model.Layout Is Nothing Then
                FilterConfigMaxWidth = 700
            Else
                FilterConfigMaxWidth = If(Model.Layout.Width < 700, 700, Model.Layout.Width)
            End If
        End Sub
    End Class
End Namespace
