Imports Renlarex.Shared.Presentation.Infrastructure
Namespace [Shared].Dialogs.PartConfiguration
    ''' <summary>
    ''' One column in the available and selected lists. The lists show Title, while Name identifies
    ''' the column.
    ''' </summary>
    Friend Class ColumnItem
        Inherits ViewModelBase

#Region "Fields"

        ''' <summary>
        ''' The String.Empty initializers run before the constructor body, which always overwrites
        ''' both fields, so passing Nothing for name or title leaves the field Nothing.
        ''' </summary>
        Private _name As String = String.Empty
        Private _title As String = String.Empty
        Private _isFiltered As Boolean
        ''' <summary>
        ''' The ascending and descending flags are stored separately, and nothing in this class
        ''' makes them exclusive, so both can be True at once.
        ''' </summary>
        Private _isOrderedAsc As Boolean
        Private _isOrderedDesc As Boolean
        ''' <summary>
        ''' No constructor argument sets this field, so it changes only through IsFixed, and every
        ''' such change raises a notification.
        ''' </summary>
        Private _isFixed As Boolean

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Fields are assigned directly, so no change notifications fire during construction, and
        ''' IsInitialized is set last. IsFixed is not a parameter and starts as False.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal title As String, ByVal isFiltered As Boolean, ByVal isOrderedAsc As Boolean, ByVal isOrderedDesc As Boolean)
            ' The arguments are stored exactly as given, with no check for Nothing, empty text or
            ' a repeated name.
            Me._name = name
            Me._title = title
            Me._isFiltered = isFiltered
            Me._isOrderedAsc = isOrderedAsc
            Me._isOrderedDesc = isOrderedDesc
            IsInitialized = True

        End Sub

#End Region

#Region "Properties"

        Public Property Name() As String
            Get
                Return Me._name
            End Get
            Set(ByVal value As String)
                Me._name = value
                ' None of the setters compares the new value with the old one, so assigning the
                ' same value still raises a notification. The string passed must match the
                ' property name, or bindings on that property will not refresh.
                OnPropertyChanged("Name")
            End Set
        End Property

        Public Property Title() As String
            Get
                Return Me._title
            End Get
            Set(ByVal value As String)
                Me._title = value
                OnPropertyChanged("Title")
            End Set
        End Property

        Public Property IsFiltered() As Boolean
            Get
                Return Me._isFiltered
            End Get
            Set(ByVal value As Boolean)
                Me._isFiltered = value
                OnPropertyChanged("IsFiltered")
            End Set
        End Property

        Public Property IsOrderedAsc() As Boolean
            Get
                Return Me._isOrderedAsc
            End Get
            Set(ByVal value As Boolean)
                Me._isOrderedAsc = value
                OnPropertyChanged("IsOrderedAsc")
            End Set
        End Property

        Public Property IsOrderedDesc() As Boolean
            Get
                Return Me._isOrderedDesc
            End Get
            Set(ByVal value As Boolean)
                Me._isOrderedDesc = value
                OnPropertyChanged("IsOrderedDesc")
            End Set
        End Property

        Public Property IsFixed() As Boolean
            Get
                Return Me._isFixed
            End Get
            Set(ByVal value As Boolean)
                Me._isFixed = value
                OnPropertyChanged("IsFixed")
            End Set
        End Property

#End Region

    End Class
End Namespace
