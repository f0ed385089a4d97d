' Code-behind for the date-picker field control. Its view model lives in DataContext, and the
' ViewModel setter rewires the ClosePopupManuel and DataFieldToViewEvent handlers. Requests from
' the view model arrive through DataFieldToViewEvent and are dispatched to focus, commit or
' read-back helpers. While the calendar popup is open, edits are held in _tempValue and applied
' only when the popup closes. The first text change after focus enters clears validation messages.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports DevExpress.Xpf.Editors

Namespace [Shared].Controls
Partial Friend Class DataFieldDatePicker
    Implements IDataFieldControlCommon

#Region "IDataFieldControlCommon"
    Public Sub SetViewModel(vm As DataFieldViewModel, registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel
        ' registerPropertyChanged is ignored, and both overloads end in the ViewModel setter.
        SetViewModel(vm)
    End Sub

    Public Sub SetViewModel(vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel
        ' A view model of any other type becomes Nothing through TryCast.
        ViewModel = TryCast(vm, DataFieldDatePickerViewModel)
    End Sub

    Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel
        Return ViewModel
    End Function
#End Region

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
    End Sub

    Public Property ViewModel() As DataFieldDatePickerViewModel
        Get
            Return DirectCast(DataContext, DataFieldDatePickerViewModel)
        End Get
        Set(value As DataFieldDatePickerViewModel)
            ' Handlers are taken off the previous view model before DataContext is replaced, so
            ' that view model no longer calls into this control.
            Dim oldValue As DataFieldDatePickerViewModel = TryCast(DataContext, DataFieldDatePickerViewModel)
            If oldValue IsNot Nothing Then
                RemoveHandler oldValue.ClosePopupManuel, AddressOf OnClosePopupManuel
                RemoveHandler oldValue.DataFieldToViewEvent, AddressOf OnDataFieldToView
            End If
            DataContext = value
            ' Removing before adding keeps each handler attached only once, even when the same
            ' view model is assigned again.
            RemoveHandler value.ClosePopupManuel, AddressOf OnClosePopupManuel
            RemoveHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView

            AddHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
            AddHandler value.ClosePopupManuel, AddressOf OnClosePopupManuel
        End Set
    End Property

    Private Sub OnDataFieldToView(sender As Object, e As DataFieldToViewEventArgs)
        ' e.Handled is set after every request type, including types not listed here.
        Select Case e.Type
            Case DataFieldToViewEnum.SetKeyboardFocus
                ' e.Cancel is passed ByRef, so OnSetKeyboardFocus writes False back into the event
                ' args.
                OnSetKeyboardFocus(sender, e.Cancel)
            Case DataFieldToViewEnum.UpdateSourceValue
                OnUpdateSourceValue(sender, New EventArgs())
            Case DataFieldToViewEnum.UncommittedValue
                ' e.Value is passed ByRef and receives the editor's displayed text after the view
                ' model converts it.
                OnUncommittedValue(sender, e.Value)
        End Select
        e.Handled = True
    End Sub

    Private Sub OnSetKeyboardFocus(sender As Object, ByRef cancel As Boolean)
        ' The focus call is queued at Input priority, so it runs after pending data-binding,
        ' render and loaded work on the dispatcher.
        Dispatcher.BeginInvoke(
            DirectCast(Sub() Tools.UIHelper.SetFocusToPART_Editor(Me), Action),
            DispatcherPriority.Input)

        cancel = False
    End Sub

    Private Sub OnUpdateSourceValue(sender As Object, e As EventArgs)
        ' Pushes the editor's current EditValue into the bound source immediately instead of
        ' waiting for the binding's own update trigger.
        Dim bindingExpression = DatePicker1.GetBindingExpression(BaseEdit.EditValueProperty)
        bindingExpression.UpdateSource()
    End Sub

    Private Sub OnUncommittedValue(sender As Object, ByRef value As String)
        value = ViewModel.ValueFromObject(DatePicker1.DisplayText)
    End Sub

    ''' <summary>
    ''' Passed by reference to TextEditHelper.RegisterTextChanged and reset by the first text change
    ''' it sees.
    ''' </summary>
    Dim _isFirstKeyStroke As Boolean

    Private Sub DatePicker1_IsKeyboardFocusWithinChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles DatePicker1.IsKeyboardFocusWithinChanged
        ' Hands the editor, the new focus state, the text handler and the flag (by reference) to
        ' TextEditHelper.
        TextEditHelper.RegisterTextChanged(CType(sender, TextEdit), e.NewValue, AddressOf OnTextChangedEventHandler, _isFirstKeyStroke)
    End Sub

    Private Sub OnTextChangedEventHandler(sender As Object, e As TextChangedEventArgs)
        If _isFirstKeyStroke Then
            ' Only the first text change clears errors and warnings; later typing in the same
            ' focus session leaves new messages in place.
            ViewModel.ClearErrorsAndWarnings()
            _isFirstKeyStroke = False
        End If
    End Sub

    Private Sub OnClosePopupManuel()
    End Sub

    Private Sub DataFieldDatePicker_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' A view model that asks for first focus gets it on the first Loaded only; DoneFirstFocus
        ' stops a later Loaded from taking focus again.
        If ViewModel IsNot Nothing AndAlso ViewModel.HasFirstFocus AndAlso Not ViewModel.DoneFirstFocus Then
            ' The literal False is passed for cancel, so the write-back is discarded.
            OnSetKeyboardFocus(Me, False)
            ViewModel.DoneFirstFocus = True
        End If
    End Sub

    Private Sub ButtonInfo_Click(sender As Object, e As RoutedEventArgs)
        Dim button = CType(sender, System.Windows.Controls.Button)
        ' The clicked button's DataContext is a ButtonInfo whose Parent is the owning ButtonEdit,
        ' and that editor's value is committed to its source.
        Dim buttonInfo = CType(button.DataContext, ButtonInfo)
        Dim buttonEdit = CType(buttonInfo.Parent, ButtonEdit)

        Dim bindingExpression = buttonEdit.GetBindingExpression(BaseEdit.EditValueProperty)
        bindingExpression.UpdateSource()
    End Sub


    Dim _tempValue As Object = Nothing
    ''' <summary>
    ''' Needed because a clear and a popup closed without any choice both leave _tempValue as
    ''' Nothing.
    ''' </summary>
    Dim _clearPressed As Boolean = False

    ''' <summary>
    ''' While the calendar popup is open, value changes are cancelled and the new value is kept.
    ''' A Nothing value is recorded as a clear.
    ''' </summary>
    Private Sub DatePicker1_EditValueChanging(sender As Object, e As EditValueChangingEventArgs) Handles DatePicker1.EditValueChanging
        If DatePicker1.IsPopupOpen Then
            _tempValue = e.NewValue
            If _tempValue Is Nothing Then
                _clearPressed = True
            End If
            e.IsCancel = True
            e.Handled = True
        End If
    End Sub

    Private Sub DatePicker1_PopupClosed(sender As Object, e As ClosePopupEventArgs) Handles DatePicker1.PopupClosed
        ' Picking a date stores it and applies it here. Pressing clear sets _clearPressed, so
        ' Nothing is applied. Closing without a change meets neither condition, and the value
        ' stays as it was.
        If _tempValue IsNot Nothing OrElse _clearPressed Then
            ' The popup is already closed at this point, so EditValueChanging lets this assignment
            ' through instead of cancelling it again.
            DatePicker1.EditValue = _tempValue
            ViewModel.ValueObject = _tempValue
        End If

        ' The reset makes the next popup session start with no pending value.
        _tempValue = Nothing
        _clearPressed = False
    End Sub

End Class
End Namespace
