' Lets a control receive and return its DataFieldViewModel; one SetViewModel overload also takes a
' registerPropertyChanged flag.
Namespace [Shared].Controls

    Friend Interface IDataFieldControlCommon
        Sub SetViewModel(vm As DataFieldViewModel, registerPropertyChanged As Boolean)
        Sub SetViewModel(vm As DataFieldViewModel)
        Function GetViewModel() As DataFieldViewModel
    End Interface

End Namespace
