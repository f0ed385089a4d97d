' GroupViewModel is the list that GroupView binds to, with one GroupViewModelItem per user group
' pairing the group's title with the view that shows its links. Setters pass the property name to
' ViewModelBase.SetValue, while the constructor assigns the fields directly without going through
' it.
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace PartControls.Link.View
    Class GroupViewModel
        Inherits ObjectModel.ObservableCollection(Of GroupViewModelItem)
    End Class

    Class GroupViewModelItem
        Inherits ViewModelBase

        Private _title As String
        Private _content As ILinkPartView

        Public Property Title As String
            Get
                Return _title
            End Get
            Set(value As String)
                SetValue(Of String)(_title, value, "Title")
            End Set
        End Property

        Public Property Content As ILinkPartView
            Get
                Return _content
            End Get
            Set(value As ILinkPartView)
                SetValue(Of ILinkPartView)(_content, value, "Content")
            End Set
        End Property

        Public Sub New(title As String, content As ILinkPartView)
            _title = title
            _content = content
        End Sub

    End Class

End Namespace
