' Shows error items in a popup grid that opens whenever the bound error collection has entries and
' closes when it is empty. Replacing the collection is caught by the grid's TargetUpdated, and
' adds or removes are caught by a CollectionChanged subscription on the current collection. The
' go-to and details buttons close the popup before raising their events with the item in the
' current cell. Each time the popup opens, its maximum size is set as a fraction of the nearest
' enclosing host view.
Imports System.Collections.Specialized
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data

Namespace [Shared].Controls
Partial Friend Class FailuresPopup

    Public Shared ReadOnly ViewModelProperty As DependencyProperty =
        DependencyProperty.Register("ViewModel", GetType(FailuresPopupViewModel), GetType(FailuresPopup), New PropertyMetadata(Nothing))

    Public Sub New()
        ' dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
    End Sub

    Public Property ViewModel As FailuresPopupViewModel
        Get
            Return DirectCast(GetValue(ViewModelProperty), FailuresPopupViewModel)
        End Get
        Set(value As FailuresPopupViewModel)
            SetValue(ViewModelProperty, value)
        End Set
    End Property


    Public Event GoToErrorField(sender As Object, subPartName As String, uuid As String, fieldName As String)
    Private Sub OnGoToButtonClick(sender As Object, e As RoutedEventArgs)
        ' Closing first means the popup is already gone when handlers move focus to the field.
        Me.ViewModel.IsPopupOpen = False
        Dim cellInfo As DataGridCellInfo = Me.FailuresDataGrid.CurrentCell
        ' The current cell's item must be a DialogErrorItem for this cast to work.
        Dim errorItem = DirectCast(cellInfo.Item, DialogErrorItem)

        RaiseEvent GoToErrorField(Me, errorItem.SubPartName, errorItem.Uuid, errorItem.FieldName)
    End Sub

    Public Event ShowDetails(sender As Object, fieldName As String, detailText As String)
    Private Sub OnDetailsButtonClick(sender As Object, e As RoutedEventArgs)
        ' Closes the popup before the details event is raised, in the same way as the go-to
        ' button.
        Me.ViewModel.IsPopupOpen = False
        Dim cellInfo As DataGridCellInfo = Me.FailuresDataGrid.CurrentCell
        Dim errorItem = DirectCast(cellInfo.Item, DialogErrorItem)

        RaiseEvent ShowDetails(Me, errorItem.FieldName, errorItem.ToString)
    End Sub

    Private Sub PopUpOpenChanged(sender As Object, e As EventArgs) Handles TogglePopup.Opened
        ' Hosts are searched in turn: a data edit view, then a record copy dialog view, then a
        ' selection view; only the copy dialog raises the fraction from 0.45 to 0.75.
        Dim parentView As Control = Tools.UIHelper.TryFindParent(Of PartControls.DataEdit.View.DataEditPartView)(Me)

        Dim prcWidth As Double = 0.45
        Dim prcHeight As Double = 0.45

        If (parentView Is Nothing) Then
            parentView = Tools.UIHelper.TryFindParent(Of [Shared].Dialogs.DataRecordCopyDialog.DataRecordCopyView)(Me)
            If (parentView IsNot Nothing) Then
                prcWidth = 0.75
                prcHeight = 0.75
            End If
        End If


        If (parentView Is Nothing) Then
            parentView = Tools.UIHelper.TryFindParent(Of PartControls.Selection.View.SelectionPartView)(Me)
        End If

        ' Example: a host 800 wide and 600 high at 0.45 gives MaxHeight 270 and MaxWidth 360.
        Me.TogglePopup.MaxHeight = parentView.ActualHeight * prcWidth
        Me.TogglePopup.MaxWidth = parentView.ActualWidth * prcHeight

    End Sub



    ''' <summary>
    ''' Holds the collection that currently has ErrorItemsChanged attached, so the handler can be
    ''' removed once ErrorItems is replaced.
    ''' </summary>
    Private subscribedErrorItems As INotifyCollectionChanged

    ''' <summary>
    ''' Runs when ErrorItems is replaced. The popup opens when the list has entries and closes when
    ''' it is empty. Removing from the previously attached collection before adding keeps the handler
    ''' attached only once, and only to the current collection.
    ''' </summary>
    Private Sub DataGrid1_TargetUpdated(sender As Object, e As DataTransferEventArgs) Handles FailuresDataGrid.TargetUpdated
        If (Me.ViewModel Is Nothing) Then
            Return
        End If
        Me.ViewModel.IsPopupOpen = Me.ViewModel.ErrorItems.Count > 0

        If (Me.subscribedErrorItems IsNot Nothing) Then
            RemoveHandler Me.subscribedErrorItems.CollectionChanged, AddressOf ErrorItemsChanged
        End If
        ' ErrorItems creates its collection on first read, so there is always a collection to
        ' subscribe to here.
        Me.subscribedErrorItems = Me.ViewModel.ErrorItems
        AddHandler Me.subscribedErrorItems.CollectionChanged, AddressOf ErrorItemsChanged

    End Sub

    ''' <summary>
    ''' Keeps the popup's open state in line with adds and removes that do not replace the
    ''' collection.
    ''' </summary>
    Private Sub ErrorItemsChanged(sender As Object, e As NotifyCollectionChangedEventArgs)
        Me.ViewModel.IsPopupOpen = Me.ViewModel.ErrorItems.Count > 0
    End Sub

End Class
End Namespace
