' Holds the display state of one column header as bindable properties: title, frozen flag,
' alignment, the two sort-direction flags, filter state, a filter tooltip value and ad-hoc
' content. Each setter stores its value in the backing field and then raises a change notification
' through the base class's OnPropertyChanged, passing the property name as a literal string.
' HasFilter has no field of its own and is derived from the stored ad-hoc content.
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.Chart.View
    Friend Class ColumnHeaderViewModel : Inherits ViewModelBase

        Private _title As String
        Private _isFrozen As Boolean
        Private _alignment As Enumerations.Alignment
        ''' <summary>
        ''' IsOrderedAsc and IsOrderedDesc are separate flags. Nothing here clears one when the
        ''' other is set, so callers must set both to get a single sort direction.
        ''' </summary>
        Private _isOrderedAsc As Boolean
        Private _isOrderedDesc As Boolean
        Private _isFilterActive As Boolean
        ''' <summary>
        ''' Typed as Object, so any value can be stored and shown as the tooltip; no conversion
        ''' happens here.
        ''' </summary>
        Private _filterToolTipValue As Object
        ''' <summary>
        ''' Whether this is Nothing is the only input to HasFilter.
        ''' </summary>
        Private _adHocContent As Object

        Public Property Title As String
            Get
                Return Me._title
            End Get
            Set(ByVal value As String)
                Me._title = value
                ' The setter raises the notification even when the new value equals the old one.
                ' The string must match the property name exactly, or bound views never see the
                ' change, so rename both together.
                OnPropertyChanged("Title")
            End Set
        End Property

        Public Property IsFrozen As Boolean
            Get
                Return Me._isFrozen
            End Get
            Set(ByVal value As Boolean)
                Me._isFrozen = value
                OnPropertyChanged("IsFrozen")
            End Set
        End Property

        Public Property Alignment As Enumerations.Alignment
            Get
                Return Me._alignment
            End Get
            Set(ByVal value As Enumerations.Alignment)
                Me._alignment = value
                OnPropertyChanged("Alignment")
            End Set
        End Property

        Public Property IsOrderedAsc As Boolean
            Get
                Return Me._isOrderedAsc
            End Get
            Set(ByVal value As Boolean)
                Me._isOrderedAsc = value
                OnPropertyChanged("IsOrderedAsc")
            End Set
        End Property

        Public Property IsOrderedDesc As Boolean
            Get
                Return Me._isOrderedDesc
            End Get
            Set(ByVal value As Boolean)
                Me._isOrderedDesc = value
                OnPropertyChanged("IsOrderedDesc")
            End Set
        End Property

        Public Property IsFilterActive As Boolean
            Get
                Return Me._isFilterActive
            End Get
            Set(ByVal value As Boolean)
                Me._isFilterActive = value
                OnPropertyChanged("IsFilterActive")
            End Set
        End Property

        Public Property FilterToolTipValue As Object
            Get
                Return Me._filterToolTipValue
            End Get
            Set(ByVal value As Object)
                Me._filterToolTipValue = value
                OnPropertyChanged("FilterToolTipValue")
            End Set
        End Property

        Public Property AdHocContent As Object
            Get
                Return Me._adHocContent
            End Get
            Set(ByVal value As Object)
                Me._adHocContent = value
                OnPropertyChanged("AdHocContent")
                ' The field was already updated above, so a listener that reads HasFilter in
                ' response gets the new result.
                OnPropertyChanged("HasFilter")
            End Set
        End Property

        ''' <summary>
        ''' Computed on every read. It is True whenever AdHocContent is not Nothing. No field backs
        ''' it, and the AdHocContent setter raises a change for "HasFilter".
        ''' </summary>
        Public ReadOnly Property HasFilter As Boolean
            Get
                Return Not Me._adHocContent Is Nothing
            End Get
        End Property

    End Class
End Namespace
