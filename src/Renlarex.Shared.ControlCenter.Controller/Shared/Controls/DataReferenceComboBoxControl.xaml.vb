Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls

Namespace [Shared].Controls

    Partial Friend Class DataReferenceComboBoxControl
        Implements IDataFieldControlCommon



        ''' <summary>
        ''' The registerPropertyChanged argument is ignored, and both overloads end in the same
        ''' assignment.
        ''' </summary>
        Public Sub SetViewModel(vm As DataFieldViewModel, registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel
            SetViewModel(vm)
        End Sub

        Public Sub SetViewModel(vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel
            ' TryCast gives Nothing when the view model is of another type.
            Me.ViewModel = TryCast(vm, DataReferenceComboBoxViewModel)
        End Sub

        Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel
            Return ViewModel
        End Function

        ''' <summary>
        ''' The theme is applied before InitializeComponent, so its resources are in place when the
        ''' XAML loads.
        ''' </summary>
        Public Sub New()

            ' Dieser Aufruf ist erforderlich.
            Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            InitializeComponent()

            ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        End Sub

        Public Property ViewModel As DataReferenceComboBoxViewModel
            Get
                ' DirectCast returns Nothing for an empty DataContext and throws for a DataContext
                ' of any other type.
                Return DirectCast(DataContext, DataReferenceComboBoxViewModel)
            End Get
            Set(value As DataReferenceComboBoxViewModel)
                ' The old view model is unsubscribed before the DataContext is replaced, so it
                ' stops reaching this control.
                Dim oldViewModel As DataReferenceComboBoxViewModel = TryCast(Me.DataContext, DataReferenceComboBoxViewModel)
                If oldViewModel IsNot Nothing Then
                    RemoveHandler oldViewModel.DataFieldToViewEvent, AddressOf OnDataFieldToView
                End If
                Me.DataContext = value
                ' Removing before adding keeps a single subscription when the same view model is
                ' assigned again.
                RemoveHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
                AddHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
            End Set
        End Property

        ''' <summary>
        ''' Only SetKeyboardFocus triggers an action. The other types do nothing, but every event is
        ''' still marked as handled.
        ''' </summary>
        Private Sub OnDataFieldToView(sender As Object, e As DataFieldToViewEventArgs)
            Select Case e.Type
                Case DataFieldToViewEnum.SetKeyboardFocus
                    OnSetKeyboardFocus(sender, e.Cancel)
                Case DataFieldToViewEnum.UpdateSourceValue
                Case DataFieldToViewEnum.UncommittedValue
            End Select
            e.Handled = True
        End Sub

        Private Sub OnSetKeyboardFocus(sender As Object, ByRef cancel As Boolean)
            ' cancel becomes True when the toggle button could not take focus, which tells the
            ' raiser the request failed.
            cancel = Not PopupOpenButton1.Focus()
        End Sub

        Private Sub DataReferenceComboBoxControl_Loaded(sender As Object, e As Windows.RoutedEventArgs) Handles Me.Loaded
            ' Initial focus is given only once per view model, and DoneFirstFocus records that it
            ' was done.
            If ViewModel IsNot Nothing AndAlso ViewModel.HasFirstFocus AndAlso Not ViewModel.DoneFirstFocus Then
                OnSetKeyboardFocus(Me, False)
                ViewModel.DoneFirstFocus = True
            End If

        End Sub

        Private Sub UserControl_DataContextChanged(sender As Object, e As DependencyPropertyChangedEventArgs)
            Try
                If ViewModel IsNot Nothing Then
                    ' The grid is handed to the view model again on every DataContext change. Any
                    ' exception from this call is discarded.
                    ViewModel.SetDataGrid(DataGrid1)
                End If
            Catch ex As Exception

            End Try

        End Sub

        Private Sub PopupOpenButton_Checked(sender As Object, e As Windows.RoutedEventArgs)
            ViewModel.IsOpen = True
        End Sub

        Private Sub PopupOpenButton_Unchecked(sender As Object, e As Windows.RoutedEventArgs)
            If ViewModel IsNot Nothing Then
                ViewModel.IsOpen = False
            End If
        End Sub

        Private Sub SelectionPopup_Closed(sender As Object, e As EventArgs)
            ' Unchecking the toggle keeps it in step with the closed popup, which in turn sets
            ' IsOpen to False through the Unchecked handler.
            PopupOpenButton1.IsChecked = False
            RaiseClosedEvent()
        End Sub


        ''' <summary>
        '''     Raised when the user requests the popup to be closed.
        ''' </summary>
        Public Custom Event Closed As RoutedEventHandler
            AddHandler(value As RoutedEventHandler)
                ' Handlers are stored in the routed-event system under ClosedEvent, so XAML can
                ' attach to Closed on any ancestor.
                Me.AddHandler(ClosedEvent, value)
            End AddHandler

            RemoveHandler(value As RoutedEventHandler)
                Me.RemoveHandler(ClosedEvent, value)
            End RemoveHandler

            RaiseEvent(sender As Object, e As RoutedEventArgs)
                Me.RaiseEvent(e)
            End RaiseEvent
        End Event

        ''' <summary>
        '''     Raises the Closed routed event.
        ''' </summary>
        Private Sub RaiseClosedEvent()
            Dim args As New RoutedEventArgs(ClosedEvent)
            Me.RaiseEvent(args)
        End Sub

        ''' <summary>
        ''' Für die Berechnung der Spaltenbreiten
        ''' </summary>
        Private Sub ContentLoaded(sender As Object, e As RoutedEventArgs)
            ' Without a grid, rows or columns there is nothing to measure, so the current widths
            ' stay.
            If DataGrid1 Is Nothing Then Return
            If DataGrid1.Items.Count = 0 Then Return
            If DataGrid1.Columns Is Nothing Then Return
            If DataGrid1.Columns.Count = 0 Then Return

            Try
                Dim colCount As Integer = DataGrid1.Columns.Count
                Dim colNo As Integer
                ' The loop starts at index 1, so the first column keeps its width. Each other
                ' column gets the width of its widest cell text plus 10, for example 84 + 10 = 94.
                For colNo = 1 To colCount - 1
                    Dim colWidth As Double = 0
                    Dim str As String
                    ' Each item must be a DataRowView. Any other item throws, and the Catch below
                    ' logs the error.
                    For Each item As System.Data.DataRowView In DataGrid1.Items
                        str = item.Row(colNo).ToString()
                        Dim textBlock As New Windows.Controls.TextBlock() With {
                            .Text = str
                        }
                        Dim content As Windows.Controls.TextBlock = textBlock
                        ' Measuring with unlimited space gives the text's natural width on a
                        ' single line.
                        content.Measure(New Windows.Size(Double.PositiveInfinity, Double.PositiveInfinity))
                        If content.DesiredSize.Width > colWidth Then
                            colWidth = content.DesiredSize.Width
                        End If
                    Next
                    DataGrid1.Columns(colNo).Width = colWidth + 10
                Next
            Catch ex As Exception
                ' On failure, columns finished before the error keep their new widths and the rest
                ' keep their old ones.
                TraceLog.Logger.Error("Bestimmung der Spaltenbreite für Datenreferenz fehlgeschlagen - " & ex.Message)
            End Try
        End Sub

        Public Sub ContentScrollChanged(sender As Object, e As ScrollChangedEventArgs)
            ' Marking the event as handled stops scroll changes in the grid from bubbling to outer
            ' scroll containers.
            e.Handled = True
        End Sub

        Private Sub Content_AutoGeneratingColumn(sender As Object, e As DataGridAutoGeneratingColumnEventArgs)
            If e.Column.Header.Equals("$selected") OrElse e.Column.Header.Equals("$key") Then
                ' Hidden keeps the column's layout slot but does not show these columns to the
                ' user.
                e.Column.Visibility = Windows.Visibility.Hidden
            End If
        End Sub

        ''' <summary>
        '''     Identifies the Closed routed event.
        ''' </summary>
        Public Shared ReadOnly ClosedEvent As RoutedEvent = EventManager.RegisterRoutedEvent("Closed", RoutingStrategy.Bubble, GetType(RoutedEventHandler), GetType(DataReferenceComboBoxControl))
    End Class
End Namespace
