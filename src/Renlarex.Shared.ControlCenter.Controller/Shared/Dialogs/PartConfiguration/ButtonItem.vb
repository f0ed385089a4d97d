' Holds one selectable button for the part configuration dialog: its key, name, title, position,
' function-set key and whether it came from metadata. The constructors fill the backing fields
' directly, so no change notification fires during construction, and then mark the object
' initialized. After that, each property setter raises a change notification under its own name.
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace [Shared].Dialogs.PartConfiguration
    Friend Class ButtonItem
        Inherits ViewModelBase

#Region "Constructors"

        ''' <summary>
        ''' Leaves IsFromMetadata False; only the six-argument overload sets it.
        ''' </summary>
        Public Sub New(ByVal key As String, ByVal name As String, ByVal title As String, ByVal position As Integer, ByVal functionSetKeyValue As String)
            _key = key
            _name = name
            _title = title
            _position = position
            _functionSetKey = functionSetKeyValue

            ' Set last, after every field holds its argument.
            MyBase.IsInitialized = True
        End Sub

        Public Sub New(ByVal key As String, ByVal name As String, ByVal title As String, ByVal position As Integer, ByVal isFromMetadata As Boolean, ByVal functionSetKeyValue As String)
            ' Chains to the five-argument constructor and then sets the flag. IsInitialized is
            ' therefore already True when the flag is stored, but no notification fires because
            ' the field is written directly.
            Me.New(key, name, title, position, functionSetKeyValue)
            _isFromMetadata = isFromMetadata
        End Sub

#End Region

#Region "Fields"
        Private _key As String
        Private _functionSetKey As String
        ''' <summary>
        ''' These defaults are always overwritten by the constructors with whatever the caller
        ''' passes, Nothing included.
        ''' </summary>
        Private _name As String = String.Empty
        Private _title As String = String.Empty
        Private _position As Integer
        Private _isFromMetadata As Boolean
#End Region

#Region "Properties"

        Public Property Key() As String
            Get
                Return _key
            End Get
            Set(ByVal value As String)
                _key = value
                OnPropertyChanged("Key")
            End Set
        End Property

        Public Property FunctionSetKey() As String
            Get
                Return _functionSetKey
            End Get
            Set(ByVal value As String)
                _functionSetKey = value
                OnPropertyChanged("FunctionSetKey")
            End Set
        End Property

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
                OnPropertyChanged("Name")
            End Set
        End Property

        Public Property Title() As String
            Get
                Return _title
            End Get
            Set(ByVal value As String)
                _title = value
                OnPropertyChanged("Title")
            End Set
        End Property

        Public Property Position() As Integer
            Get
                Return _position
            End Get
            Set(ByVal value As Integer)
                _position = value
                OnPropertyChanged("Position")
            End Set
        End Property

        Public Property IsFromMetadata() As Boolean
            Get
                Return _isFromMetadata
            End Get
            Set(ByVal value As Boolean)
                _isFromMetadata = value
                OnPropertyChanged("IsFromMetadata")
            End Set
        End Property
#End Region

    End Class
End Namespace
