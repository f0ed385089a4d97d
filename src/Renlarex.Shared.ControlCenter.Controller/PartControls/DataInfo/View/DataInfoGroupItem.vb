' Holds one named group of data info fields. The constructor copies page name, name, title and
' position from the group metadata, and AddField wraps each field's metadata in a
' DataInfoFieldItem tied to the same part view model and to this group. The group follows the part
' view model's State through its PropertyChanged event and shows it as IsAdorned, which is True in
' Layout state. Replacing MainViewModel moves that subscription, but field items already created
' keep the view model they were given.
Imports Renlarex.Shared.Presentation.Infrastructure
Imports System.Collections.ObjectModel
Imports Renlarex.Shared.RealTimeData.Common
Imports System.ComponentModel

Namespace PartControls.DataInfo.View
    Friend Class DataInfoGroupItem
        Inherits ViewModelBase

        Private _mainViewModel As DataInfoPartViewModel

        Private _metadata As DataPartFieldGroup
        Private _name As String
        Private _pagename As String
        Private _isAdorned As Boolean
        Private _title As String
        Private _position As Integer
        ''' <summary>
        ''' Created in the constructor; AddField appends items in call order.
        ''' </summary>
        Private _fields As ObservableCollection(Of DataInfoFieldItem)

        Public Property MainViewModel As DataInfoPartViewModel
            Get
                Return _mainViewModel
            End Get
            Set(value As DataInfoPartViewModel)
                ' The old view model is unhooked first so it no longer drives IsAdorned; Name is
                ' re-announced with the change.
                If _mainViewModel IsNot Nothing Then
                    RemoveHandler _mainViewModel.PropertyChanged, AddressOf ModelPropertyChanged
                End If
                _mainViewModel = value
                If _mainViewModel IsNot Nothing Then
                    AddHandler _mainViewModel.PropertyChanged, AddressOf ModelPropertyChanged
                End If
                OnPropertyChanged(NameOf(MainViewModel))
                OnPropertyChanged(NameOf(Name))
            End Set
        End Property

        Public ReadOnly Property Metadata As DataPartFieldGroup
            Get
                Return _metadata
            End Get
        End Property

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
                OnPropertyChanged(NameOf(Name))
            End Set
        End Property

        Public Property PageName As String
            Get
                Return _pagename
            End Get
            Set(value As String)
                _pagename = value
                OnPropertyChanged(NameOf(PageName))
            End Set
        End Property

        Public Property IsAdorned As Boolean
            Get
                Return _isAdorned
            End Get
            Set(value As Boolean)
                _isAdorned = value
                OnPropertyChanged(NameOf(IsAdorned))
            End Set
        End Property

        Public Property Title As String
            Get
                Return _title
            End Get
            Set(value As String)
                _title = value
                OnPropertyChanged(NameOf(Title))
            End Set
        End Property

        Public Property Position As Integer
            Get
                Return _position
            End Get
            Set(value As Integer)
                _position = value
                OnPropertyChanged(NameOf(Position))
            End Set
        End Property

        Public Property Fields As ObservableCollection(Of DataInfoFieldItem)
            Get
                Return _fields
            End Get
            Set(value As ObservableCollection(Of DataInfoFieldItem))
                _fields = value
                OnPropertyChanged(NameOf(Fields))
            End Set
        End Property

        Public Sub New(metadata As DataPartFieldGroup, mainViewModel As DataInfoPartViewModel)
            ' Both arguments are required: the metadata supplies the display values, and the view
            ' model is needed for the State subscription.
            If metadata Is Nothing Then
                Throw New ArgumentNullException(NameOf(metadata))
            End If
            If mainViewModel Is Nothing Then
                Throw New ArgumentNullException(NameOf(mainViewModel))
            End If

            _metadata = metadata
            _mainViewModel = mainViewModel

            Fields = New ObservableCollection(Of DataInfoFieldItem)

            ' Display values are copied once, so later changes to the metadata do not show here.
            PageName = metadata.PageName
            Name = metadata.Name
            Title = metadata.Title
            Position = metadata.Position

            ' The subscription starts on the view model passed here. Replacing MainViewModel later
            ' moves it to the new one, which SetState reads. The main view model keeps this
            ' group alive through the handler.
            AddHandler mainViewModel.PropertyChanged, AddressOf ModelPropertyChanged
        End Sub

        Private Sub ModelPropertyChanged(sender As Object, e As PropertyChangedEventArgs)
            ' Only State changes matter; IsAdorned is recomputed from the current MainViewModel.
            If e.PropertyName.Equals("State") Then
                IsAdorned = SetState()
            End If
        End Sub

        Public Sub AddField(fieldMetadata As DataInfoPartField)
            ' Nothing metadata is ignored. The new item is not initialized here, so its Initialize
            ' must still run before it has a control.
            If fieldMetadata Is Nothing Then
                Return
            End If

            Dim fieldItem As New DataInfoFieldItem(fieldMetadata, _mainViewModel, Me)
            Fields.Add(fieldItem)

        End Sub

        ''' <summary>
        ''' Layout state gives True; Read and any other state give False.
        ''' </summary>
        Private Function SetState() As Boolean
            Dim adorned As Boolean = False
            Select Case _mainViewModel.State
                Case DataInfoPartViewModel.DialogState.Read
                    adorned = False
                    Exit Select
                Case DataInfoPartViewModel.DialogState.Layout
                    adorned = True
                    Exit Select
            End Select
            Return adorned
        End Function
    End Class
End Namespace
