' Code-behind for a check box data field whose view model lives in DataContext. Setting ViewModel
' subscribes the control to the view model's DataFieldToViewEvent. OnDataFieldToView routes each
' request to a handler: focus the editor, push the Checkbox1 binding to its source, or report the
' current value. On Loaded the control takes initial keyboard focus once, if the view model asks
' for it.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Data
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.Tools

Namespace [Shared].Controls

  Partial Friend Class DataFieldCheckBox
    Implements IDataFieldControlCommon


    Public Shared ReadOnly TextProperty As DependencyProperty = DependencyProperty.Register(
      "Text", GetType(String), GetType(DataFieldCheckBox), New PropertyMetadata(""))


    ''' <summary>
    ''' The registerPropertyChanged flag is ignored, and both overloads end in the ViewModel setter.
    ''' </summary>
    Public Sub SetViewModel(vm As DataFieldViewModel, registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel

      SetViewModel(vm)
    End Sub

    Public Sub SetViewModel(vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel
      ' TryCast turns a view model of another type into Nothing. The setter accepts Nothing, so
      ' this detaches the previous view model.
      ViewModel = TryCast(vm, DataFieldCheckBoxViewModel)
    End Sub

    Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel
      Return ViewModel
    End Function

    Public Sub New()
      ' This call is required by the designer.
      InitializeComponent()

    End Sub

    ''' <summary>
    ''' Text reads and writes ViewModel.Value directly rather than going through TextProperty, so a
    ''' view model must be set first.
    ''' </summary>
    Public Property Text() As String
      Get
        Return ViewModel.Value
      End Get
      Set(value As String)
        ViewModel.Value = value
      End Set
    End Property

    ''' <summary>
    ''' The getter returns Nothing for an empty DataContext and throws if DataContext holds another
    ''' type. The setter accepts Nothing and detaches the previous view model; removing before adding
    ''' keeps a single subscription when the same view model is set again.
    ''' </summary>
    Public Property ViewModel() As DataFieldCheckBoxViewModel
      Get
        Return DirectCast(DataContext, DataFieldCheckBoxViewModel)
      End Get
      Set(value As DataFieldCheckBoxViewModel)
        Dim oldVm As DataFieldCheckBoxViewModel = TryCast(DataContext, DataFieldCheckBoxViewModel)
        If oldVm IsNot Nothing Then
          RemoveHandler oldVm.DataFieldToViewEvent, AddressOf OnDataFieldToView
        End If
        DataContext = value
        If value IsNot Nothing Then
          RemoveHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
          AddHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
        End If
      End Set
    End Property

    Private Sub OnDataFieldToView(ByVal sender As Object, ByVal e As DataFieldToViewEventArgs)
      Select Case e.Type
        Case DataFieldToViewEnum.SetKeyboardFocus
          OnSetKeyboardFocus(sender, e.Cancel)
        Case DataFieldToViewEnum.UpdateSourceValue
          OnUpdateSourceValue(sender, New EventArgs)
        Case DataFieldToViewEnum.UncommittedValue
          OnUncommittedValue(sender, e.Value)
      End Select

      ' Every request type is marked as handled, including types not matched above.
      e.Handled = True
    End Sub

    Private Sub OnSetKeyboardFocus(ByVal sender As Object, ByRef cancel As Boolean)
      ' Input priority lets the current handler finish, and lets layout and rendering run, before
      ' the editor receives focus.
      Me.Dispatcher.BeginInvoke(Sub()
                                  UIHelper.SetFocusToPART_Editor(Me)
                                End Sub,
                                System.Windows.Threading.DispatcherPriority.Input)

      ' Because cancel is ByRef, a caller that passes e.Cancel gets False written back into the
      ' event args. The Loaded call passes a literal, so nothing is written there.
      cancel = False
    End Sub

    Private Sub OnUpdateSourceValue(ByVal sender As Object, e As EventArgs)
      ' Pushes Checkbox1's current EditValue into the view model through its binding; if there is
      ' no binding, nothing happens.
      Dim curExpr As BindingExpression = Checkbox1.GetBindingExpression(DevExpress.Xpf.Editors.BaseEdit.EditValueProperty)
      If curExpr IsNot Nothing Then
        curExpr.UpdateSource()
      End If
    End Sub

    Private Sub OnUncommittedValue(sender As Object, ByRef value As String)
      ' The ByRef parameter writes the view model's value back into e.Value, where the sender can
      ' read it.
      value = ViewModel.Value
    End Sub

    Private Sub DataFieldCheckBox_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
      If ViewModel IsNot Nothing Then
        If ViewModel.HasFirstFocus AndAlso Not ViewModel.DoneFirstFocus Then
          OnSetKeyboardFocus(Me, False)

          ViewModel.DoneFirstFocus = True ' Nur anfänglichen Fokus setzen!!! Der weitere Fokus wird von der Listenlogik gesteuert!
        End If

      End If
    End Sub


  End Class

End Namespace
