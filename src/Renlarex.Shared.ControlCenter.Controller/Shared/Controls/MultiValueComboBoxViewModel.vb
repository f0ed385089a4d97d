Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports Renlarex.Shared.RealTimeData.Common

Namespace [Shared].Controls

    ''' <summary>
    ''' The field of a multi-value filter (indexed values, colours, shapes, booleans): a list of items to
    ''' check in a popup. Value holds the Ids of the checked items as a ";"-separated list, the form the
    ''' "In" filter reads back.
    ''' </summary>
    Friend Class MultiValueComboBoxViewModel
        Inherits DataFieldViewModel

        Private Const Separator As String = ";"

        Private ReadOnly _items As New ObservableCollection(Of MultiValueComboBoxItem)()
        Private _isOpen As Boolean
        Private _updatingSelection As Boolean

        ''' <summary>
        ''' Raised when the set of checked items changed.
        ''' </summary>
        Public Event SelectedItemsChanged As EventHandler

        Public Sub New(metadataField As DataPartField)
            MyBase.New(metadataField)
        End Sub

        Public Sub New(metadataField As DataPartField, isDataTemporary As Boolean)
            MyBase.New(metadataField, isDataTemporary)
        End Sub

        ''' <summary>
        ''' The metadata of the plain text field behind a multi-value filter.
        ''' </summary>
        Public Shared Function CreateStandardMetadata() As DataPartField
            Return New DataPartField() With {.Name = "MultiValueFilter", .DataType = Enumerations.DataTypeDataRecord.String}
        End Function

        Public ReadOnly Property Items As ObservableCollection(Of MultiValueComboBoxItem)
            Get
                Return _items
            End Get
        End Property

        ''' <summary>
        ''' The service of the part whose filter this is.
        ''' </summary>
        Public Property ServiceGuid As Guid

        ''' <summary>
        ''' The ad-hoc filter's tag, which FilterHelper sets here instead of on the control.
        ''' </summary>
        Public Property Tag As Object

        Public Property IsOpen As Boolean
            Get
                Return _isOpen
            End Get
            Set(value As Boolean)
                SetValue(_isOpen, value, "IsOpen")
            End Set
        End Property

        Public Function AddItem(content As String, id As Object, isChecked As Boolean) As MultiValueComboBoxItem
            Dim item As New MultiValueComboBoxItem() With {.Title = content, .Id = id, .IsChecked = isChecked}
            AddHandler item.PropertyChanged, AddressOf OnItemPropertyChanged
            _items.Add(item)
            Return item
        End Function

        Public Sub ClearItems()
            For Each item In _items
                RemoveHandler item.PropertyChanged, AddressOf OnItemPropertyChanged
            Next
            _items.Clear()
        End Sub

        ''' <summary>
        ''' Checks the items whose Id is in the ";"-separated list and takes the list as the value.
        ''' </summary>
        Public Sub SetSelectedContent(content As String)
            Dim ids = If(content, String.Empty).Split(New String() {Separator}, StringSplitOptions.RemoveEmptyEntries).Select(Function(v) v.Trim()).ToList()
            _updatingSelection = True
            Try
                For Each item In _items
                    item.IsChecked = ids.Contains(Convert.ToString(item.Id))
                Next
            Finally
                _updatingSelection = False
            End Try
            Me.Value = String.Join(Separator, ids)
        End Sub

        Private Sub OnItemPropertyChanged(sender As Object, e As PropertyChangedEventArgs)
            If _updatingSelection OrElse e.PropertyName <> "IsChecked" Then
                Return
            End If
            Me.Value = String.Join(Separator, _items.Where(Function(i) i.IsChecked).Select(Function(i) Convert.ToString(i.Id)))
            RaiseEvent SelectedItemsChanged(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
