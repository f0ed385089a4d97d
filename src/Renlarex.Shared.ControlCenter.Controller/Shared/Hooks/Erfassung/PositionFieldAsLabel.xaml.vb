' Label-style data field control that only binds a DataFieldTextBoxViewModel as its DataContext.
' It subscribes to no view model event, so focus requests from the view model get no answer here.
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls

Namespace [Shared].Hooks.Erfassung

    Friend Partial Class PositionFieldAsLabel : Implements IDataFieldControlCommon

        Public Sub New()

            ' Dieser Aufruf ist für den Designer erforderlich.
            InitializeComponent()

        End Sub


        Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel
            Return ViewModel
        End Function

        Public Sub SetViewModel(vm As DataFieldViewModel, registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel
            SetViewModel(vm)
        End Sub

        Public Sub SetViewModel(vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel
            ' TryCast yields Nothing for other view model types, which clears DataContext.
            ViewModel = TryCast(vm, DataFieldTextBoxViewModel)
        End Sub

        Public Property ViewModel() As DataFieldTextBoxViewModel
            Get
                Return CType(DataContext, DataFieldTextBoxViewModel)
            End Get
            Set
                DataContext = Value
            End Set
        End Property

    End Class
End Namespace
