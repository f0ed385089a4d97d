' Holds a MultiValueComboBoxViewModel as its DataContext and listens to its DataFieldToViewEvent
' so the view model can request keyboard focus on the popup toggle button. The button's checked
' state is mirrored into IsOpen. When the selection popup closes, the button is reset and a
' bubbling Closed routed event is raised. On Loaded, focus is taken once if the view model asks
' for first focus.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports Renlarex.Shared.ControlCenter.Theme

Namespace [Shared].Controls
Class MultiValueComboBoxView
    Implements IDataFieldControlCommon

    ''' <summary>
    ''' registerPropertyChanged is ignored. Both overloads end in the ViewModel setter, which stores
    ''' Nothing when vm is not a MultiValueComboBoxViewModel.
    ''' </summary>
    Public Sub SetViewModel(vm As DataFieldViewModel, registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel
        SetViewModel(vm)
    End Sub

    Public Sub SetViewModel(vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel
        ViewModel = TryCast(vm, MultiValueComboBoxViewModel)
    End Sub

    Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel

        Return ViewModel
    End Function

    Public Sub New()
        SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    ''' <summary>
    ''' Typisierter Zugriff, der Zugriff auf die ViewModel Eigenschaften im Binding-Dialog der Designer erlaubt 
    ''' </summary>
    Public Property ViewModel As MultiValueComboBoxViewModel
        Get
            ' DataContext is converted implicitly, so it must hold a MultiValueComboBoxViewModel
            ' or Nothing.
            Return DataContext
        End Get
        Set(value As MultiValueComboBoxViewModel)
            ' The old view model is detached first, so it no longer drives this view once
            ' replaced.
            Dim oldValue As MultiValueComboBoxViewModel = TryCast(DataContext, MultiValueComboBoxViewModel)
            If oldValue IsNot Nothing Then
                RemoveHandler oldValue.DataFieldToViewEvent, AddressOf OnDataFieldToView
            End If
            DataContext = value
            If value IsNot Nothing Then
                ' Removing before adding keeps a single subscription when the same view model is
                ' assigned again.
                RemoveHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
                AddHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every event type is marked handled, but only SetKeyboardFocus acts; UpdateSourceValue and
    ''' UncommittedValue do nothing.
    ''' </summary>
    Private Sub OnDataFieldToView(sender As Object, e As DataFieldToViewEventArgs)
        Select Case e.Type
            Case DataFieldToViewEnum.SetKeyboardFocus
                ' e.Cancel is passed ByRef, so the result is copied back into the property after
                ' the call.
                OnSetKeyboardFocus(sender, e.Cancel)
            Case DataFieldToViewEnum.UpdateSourceValue
            Case DataFieldToViewEnum.UncommittedValue

        End Select
        e.Handled = True
    End Sub

    Private Sub OnSetKeyboardFocus(sender As Object, ByRef cancel As Boolean)
        ' cancel becomes True when the toggle button cannot take focus, for example while it is
        ' disabled.
        cancel = Not PopupOpenButton1.Focus()
    End Sub

    Private Sub MultiValueComboBoxView_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        If ViewModel IsNot Nothing AndAlso ViewModel.HasFirstFocus AndAlso Not ViewModel.DoneFirstFocus Then
            ' DoneFirstFocus is set even if focus failed, so the first-focus attempt happens at
            ' most once per view model, even if Loaded fires again.
            OnSetKeyboardFocus(Me, False)
            ViewModel.DoneFirstFocus = True
        End If
    End Sub

    Private Sub PopupOpenButton_Checked(sender As Object, e As RoutedEventArgs)
        ' ViewModel must be set before the button is toggled.
        ViewModel.IsOpen = True
    End Sub

    Private Sub PopupOpenButton_Unchecked(sender As Object, e As RoutedEventArgs)
        ViewModel.IsOpen = False
    End Sub

    Private Sub SelectionPopup_Closed(sender As Object, e As EventArgs)
        ' Resetting IsChecked keeps the toggle button in step with the closed popup before Closed
        ' listeners run.
        PopupOpenButton1.IsChecked = False
        RaiseClosedEvent()
    End Sub

    Private Sub RaiseClosedEvent()
        ' Bubbling lets any ancestor handle Closed.
        Dim newEventArgs As RoutedEventArgs = New RoutedEventArgs(MultiValueComboBoxView.ClosedEvent)
        Me.RaiseEvent(newEventArgs)
    End Sub

    ''' <summary>
    ''' Subscriptions are forwarded to the routed event system, so code and XAML handlers share
    ''' ClosedEvent.
    ''' </summary>
    Public Custom Event Closed As RoutedEventHandler
        AddHandler(value As RoutedEventHandler)
            Me.[AddHandler](MultiValueComboBoxView.ClosedEvent, value)
        End AddHandler

        RemoveHandler(value As RoutedEventHandler)
            Me.[RemoveHandler](MultiValueComboBoxView.ClosedEvent, value)
        End RemoveHandler

        RaiseEvent(sender As Object, e As RoutedEventArgs)
            Me.RaiseEvent(e)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Registered once for this type, with Bubble strategy and the RoutedEventHandler signature.
    ''' </summary>
    Public Shared ReadOnly ClosedEvent As RoutedEvent = EventManager.RegisterRoutedEvent("Closed", RoutingStrategy.Bubble, GetType(RoutedEventHandler), GetType(MultiValueComboBoxView))

End Class

End Namespace
