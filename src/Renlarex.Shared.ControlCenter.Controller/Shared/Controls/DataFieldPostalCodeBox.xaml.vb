' Hosts a postal-code view model as the DataContext and exposes it through
' IDataFieldControlCommon, so callers set and read the field view model through the interface.
Namespace [Shared].Controls
Partial Friend Class DataFieldPostalCodeBox
    Implements IDataFieldControlCommon

    Public Sub SetViewModel(vm As DataFieldViewModel, registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel
        ' The registerPropertyChanged flag is ignored, and both overloads behave the same.
        SetViewModel(vm)
    End Sub

    Public Sub SetViewModel(vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel
        ' TryCast yields Nothing for any other view model type, which clears the DataContext.
        ViewModel = TryCast(vm, DataFieldPostalCodeBoxViewModel)
    End Sub

    Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel
        Return ViewModel
    End Function

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Public Property ViewModel As DataFieldPostalCodeBoxViewModel
        Get
            ' Returns whatever SetViewModel stored in the DataContext.
            Return Me.DataContext
        End Get
        Set(value As DataFieldPostalCodeBoxViewModel)
            Me.DataContext = value
        End Set
    End Property


End Class
End Namespace
