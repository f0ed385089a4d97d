' View model for the title picker. The constructor turns an array of titles into Field rows
' numbered by their array position and preselects the row whose position equals the given index.
' CurrentItem is the selected row: Accept leaves it as it is, and Abort sets it to Nothing.
Imports Renlarex.Shared.Presentation.Infrastructure
Imports System.Collections.ObjectModel

Namespace PartControls.DataEdit.Dialogs.MultiAccount

    Friend Class MultiAccountSearchViewModel : Inherits ViewModelBase

        Private _Index As Integer
        Private _Fields As ObservableCollection(Of Field)
        Private _currentItem As Field

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Titles {"A","B","C"} with index 1 give three rows and make the row with Text "B"
        ''' current. An index outside the range, such as -1, leaves CurrentItem Nothing. The Index
        ''' property is not assigned here.
        ''' </summary>
        Public Sub New(ByVal index As Integer, ByVal titles As String())
            Me.Fields = New ObservableCollection(Of Field)

            For i = 0 To titles.Count - 1
                Dim field = New Field With {.Index = i, .Text = titles(i)}

                Me.Fields.Add(field)

                If i = index Then
                    Me.CurrentItem = field
                End If
            Next
        End Sub

        Public Property Index As Integer
            Get
                Return _Index
            End Get
            Set(value As Integer)
                _Index = value
            End Set
        End Property

        Public Property Fields As ObservableCollection(Of Field)
            Get
                Return _Fields
            End Get
            Set(value As ObservableCollection(Of Field))
                _Fields = value
            End Set
        End Property

        Public Property CurrentItem As Field
            Get
                Return _currentItem
            End Get
            Set(value As Field)
                SetValue(Of Field)(_currentItem, value, "CurrentItem")
            End Set
        End Property

        Public Sub Accept()

        End Sub

        Public Sub Abort()
            CurrentItem = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' One picker row. Index is the title's position in the source array, so the selected row maps
    ''' back to that array.
    ''' </summary>
    Friend Class Field
        Public Property Index As Integer
        Public Property Text As String
    End Class
End Namespace
