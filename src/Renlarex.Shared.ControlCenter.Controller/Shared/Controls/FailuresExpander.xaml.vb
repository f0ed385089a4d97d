' Shows a list of error items in a grid inside the first group of a DevExpress NavBar, and keeps
' that group expanded while the control is Visible and collapsed while it is Collapsed. Both
' visibility changes and grid binding updates run the same sync step. Row buttons raise
' GoToErrorField or ShowDetails with fields of the clicked error item. ExpandedChanged fires when
' the nav bar view resizes while the control is visible. The view model creates its error
' collection on first read and also holds the selected error.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports Renlarex.[Shared].Presentation.Infrastructure

Namespace [Shared].Controls
Friend Class FailuresExpander

    ''' <summary>
    ''' Registered with a default of Nothing, so ViewModel stays Nothing until a caller or binding
    ''' sets it.
    ''' </summary>
    Public Shared ReadOnly ViewModelProperty As DependencyProperty =
        DependencyProperty.Register("ViewModel", GetType(FailuresExpanderViewModel), GetType(FailuresExpander), New PropertyMetadata(Nothing))

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Public Property ViewModel As FailuresExpanderViewModel
        Get
            Return DirectCast(GetValue(ViewModelProperty), FailuresExpanderViewModel)
        End Get
        Set(value As FailuresExpanderViewModel)
            SetValue(ViewModelProperty, value)
        End Set
    End Property

    Private Sub FailuresExpander_IsVisibleChanged1(sender As Object, e As DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged
        Me.VisibleChanged()
    End Sub

    ''' <summary>
    ''' Only Visible and Collapsed change the group, so Hidden leaves its expansion as it was;
    ''' NavBar1 needs at least one group or Groups(0) fails.
    ''' </summary>
    Private Sub VisibleChanged()
        If (Visibility = Visibility.Visible) Then
            NavBar1.Groups(0).IsExpanded = True
        End If
        If (Visibility = Visibility.Collapsed) Then
            NavBar1.Groups(0).IsExpanded = False
        End If
    End Sub

    Private Delegate Sub ResizeDelegate()

    Public Event ExpandedChanged(sender As Object, e As EventArgs)

    Private Sub DataGrid1_PreviewMouseLeftButtonUp(sender As Object, e As Input.MouseButtonEventArgs) Handles DataGrid1.PreviewMouseLeftButtonUp

    End Sub

    ''' <summary>
    ''' Runs the same sync after the grid's binding target updates, so reloaded rows appear with the
    ''' group expanded or collapsed to match the current Visibility.
    ''' </summary>
    Private Sub DataGrid1_TargetUpdated(sender As Object, e As DataTransferEventArgs) Handles DataGrid1.TargetUpdated
        Me.VisibleChanged()
    End Sub

    Public Event GoToErrorField(sender As Object, subPartName As String, uuid As String, fieldName As String)
    ''' <summary>
    ''' The row comes from the clicked button's DataContext. The cast requires
    ''' every row to be a DialogErrorItem.
    ''' </summary>
    Private Sub OnGoToButtonClick(sender As Object, e As RoutedEventArgs)
        Dim errorItem = DirectCast(DirectCast(sender, FrameworkElement).DataContext, DialogErrorItem)

        RaiseEvent GoToErrorField(Me, errorItem.SubPartName, errorItem.Uuid, errorItem.FieldName)
    End Sub

    Public Event ShowDetails(sender As Object, fieldName As String, detailText As String)
    Private Sub OnDetailsButtonClick(sender As Object, e As RoutedEventArgs)
        ' Takes the row from the grid's current cell rather than from the button, so the item
        ' reported is whichever row holds the current cell; the cast needs that item to be a
        ' DialogErrorItem.
        Dim cellInfo As DataGridCellInfo = Me.DataGrid1.CurrentCell
        Dim errorItem = DirectCast(cellInfo.Item, DialogErrorItem)

        ' The detail text is the error item's ToString output.
        RaiseEvent ShowDetails(Me, errorItem.FieldName, errorItem.ToString)
    End Sub

    Private Sub NavBar1_View_GroupExpandedChanged(sender As Object, e As DevExpress.Xpf.NavBar.NavBarGroupExpandedChangedEventArgs)

    End Sub

    Private Sub NavBar1_View_SizeChanged(sender As Object, e As SizeChangedEventArgs)
        ' Nothing is raised while Hidden or Collapsed; Invoke called from the UI thread runs the
        ' handler at once at Normal priority.
        If (Me.Visibility = Visibility.Visible) Then
            Me.Dispatcher.Invoke(Sub()
                                     RaiseEvent ExpandedChanged(Me, New EventArgs)
                                 End Sub, System.Windows.Threading.DispatcherPriority.Normal)


        End If
    End Sub

    Private Sub NavBar1_SizeChanged(sender As Object, e As SizeChangedEventArgs) Handles NavBar1.SizeChanged

    End Sub
End Class

Friend Class FailuresExpanderViewModel
    Inherits ViewModelBase

    Private _errorItems As DialogErrorItems
    Public Property ErrorItems As DialogErrorItems
        Get
            ' Created on first read, so the getter never returns Nothing; this first instance is
            ' stored straight into the field without going through SetValue.
            If (Me._errorItems Is Nothing) Then
                Me._errorItems = New DialogErrorItems()
            End If
            Return Me._errorItems
        End Get
        Set(value As DialogErrorItems)
            SetValue(Of DialogErrorItems)(_errorItems, value, "ErrorItems")
        End Set
    End Property

    Private _selectedError As DialogErrorItem
    Public Property SelectedError As DialogErrorItem
        Get
            Return Me._selectedError
        End Get
        Set(value As DialogErrorItem)
            SetValue(Of DialogErrorItem)(_selectedError, value, "SelectedError")
        End Set
    End Property

End Class
End Namespace
