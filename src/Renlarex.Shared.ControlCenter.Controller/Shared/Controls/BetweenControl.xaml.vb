' Code-behind for a from/to field pair whose DataContext is a BetweenViewModel. It passes view
' requests from that model on to the two inner field view models. Assigning ViewModel moves the
' DataFieldToViewEvent subscription from the old model to the new one, so only the current model
' drives the control. Lost focus on either field runs the shared LostFocusCommand.
Imports System.Windows
Imports Renlarex.Shared.ControlCenter.Theme.SilverGreen

Namespace [Shared].Controls
   ''' <summary>
   ''' Interaktionslogik für BetweenControl.xaml
   ''' </summary>
   Partial Class BetweenControl
      Implements IDataFieldControlCommon

      ''' <summary>
      ''' registerPropertyChanged is ignored; this overload behaves exactly like the one-argument
      ''' version.
      ''' </summary>
      Public Sub SetViewModel(vm As DataFieldViewModel, registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel
         Me.SetViewModel(vm)
      End Sub


      Public Sub SetViewModel(vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel
         ' TryCast gives Nothing for any other DataFieldViewModel type, which clears the
         ' DataContext and leaves no handler attached.
         Me.ViewModel = TryCast(vm, BetweenViewModel)
      End Sub


      Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel
         Return Me.ViewModel
      End Function

      Public Sub New()
         Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)

         InitializeComponent()
      End Sub

      Public Property ViewModel() As BetweenViewModel
         Get
            Return Me.DataContext
         End Get
         Set(ByVal value As BetweenViewModel)
            Dim oldValue As BetweenViewModel = TryCast(Me.DataContext, BetweenViewModel)
            If oldValue IsNot Nothing Then
               RemoveHandler oldValue.DataFieldToViewEvent, AddressOf OnDataFieldToView
            End If

            Me.DataContext = value

            If value IsNot Nothing Then
               ' Removing before adding stops a second subscription when the same instance is
               ' assigned again.
               RemoveHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
               AddHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
            End If

         End Set
      End Property

      Private Sub OnDataFieldToView(ByVal sender As Object, ByVal e As DataFieldToViewEventArgs)
         Select Case e.Type

            Case DataFieldToViewEnum.SetKeyboardFocus
               ' Only the first field takes the focus request, and Cancel is set when it reports
               ' that it could not take focus.
               e.Cancel = Not Me.ViewModel.ViewModel1.SetFocus()
            Case DataFieldToViewEnum.UpdateSourceValue
               Me.ViewModel.ViewModel1.UpdateSourceValue()
               Me.ViewModel.ViewModel2.UpdateSourceValue()
            Case DataFieldToViewEnum.UncommittedValue
               ' Uncommitted values belong to a single field, so this combined control rejects the
               ' request.
               Throw New Exception("Dieser Event kann nur auf die einzelnen von-bis Felder angewendet werden.")

         End Select
         e.Handled = True
      End Sub

      Private Sub VonFeld_LostFocus(sender As Object, e As RoutedEventArgs) Handles VonFeld.LostFocus
         Me.ViewModel.LostFocusCommand.Execute(sender)
      End Sub

      Private Sub BisFeld_LostFocus(sender As Object, e As RoutedEventArgs) Handles BisFeld.LostFocus
         Me.ViewModel.LostFocusCommand.Execute(sender)
      End Sub
   End Class
End Namespace
