' User control that shows an image chosen by resource key and binds a DataFieldTextBoxViewModel
' through its DataContext. Assigning the view model subscribes to its DataFieldToViewEvent. A
' SetKeyboardFocus request is answered by moving focus through UIHelper on a later dispatcher
' pass.
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Tools

Namespace [Shared].Hooks.Erfassung

    Friend Partial Class PositionFieldAsImage : Implements IDataFieldControlCommon

        ''' <summary>
        ''' ImageName is looked up in this control's own Resources; a resource found under that key
        ''' that is not an ImageSource makes the CType throw InvalidCastException.
        ''' </summary>
        Public Sub New(ImageName As String)

            ' Dieser Aufruf ist für den Designer erforderlich.
            InitializeComponent()
            ' klaren Type der composite Imageresource ermittell
            myImage.Source = CType(Me.Resources(ImageName), System.Windows.Media.ImageSource)
            ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        End Sub


        Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel
            Return ViewModel
        End Function

        Public Sub SetViewModel(vm As DataFieldViewModel, registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel
            SetViewModel(vm)
        End Sub

        Public Sub SetViewModel(vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel
            ' TryCast turns any other view model type into Nothing, which clears DataContext and
            ' attaches no handler.
            ViewModel = TryCast(vm, DataFieldTextBoxViewModel)
        End Sub

        Public Property ViewModel() As DataFieldTextBoxViewModel
            Get
                Return CType(DataContext, DataFieldTextBoxViewModel)
            End Get
            Set
                DataContext = Value
                If Value IsNot Nothing Then
                    ' Removing before adding keeps a repeated assignment of the same view model
                    ' from attaching the handler twice.
                    RemoveHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
                    AddHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
                End If
            End Set
        End Property

        Private Sub OnDataFieldToView(sender As Object, e As DataFieldToViewEventArgs)
            Select Case e.Type
                Case DataFieldToViewEnum.SetKeyboardFocus
                    OnSetKeyboardFocus(sender, e.Cancel)
                Case DataFieldToViewEnum.UpdateSourceValue
                Case DataFieldToViewEnum.UncommittedValue

            End Select
            ' Every event type is marked handled, including the two that take no action here.
            e.Handled = True
        End Sub

        Private Sub OnSetKeyboardFocus(sender As Object, ByRef cancel As Boolean)
            ' The focus move is queued at Input priority instead of run at once. Because e.Cancel
            ' is a property passed ByRef, VB writes the False set below back into it after the
            ' call.
            Dispatcher.BeginInvoke(
                New Action(
                    Sub()
                        UIHelper.SetFocusToPART_Editor(Me)
                    End Sub),
                DispatcherPriority.Input)
            cancel = False
        End Sub

    End Class
End Namespace
