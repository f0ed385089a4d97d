' Code-behind for the image-strip field control. Its view model is kept in DataContext, and both
' SetViewModel overloads route through the ViewModel property.
Imports System.Windows

Namespace [Shared].Controls
Partial Friend Class DataFieldImageStrip
    Implements IDataFieldControlCommon

    Public Sub SetViewModel(vm As DataFieldViewModel, registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel
        SetViewModel(vm)
    End Sub

    Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel
        Return ViewModel
    End Function

    Public Sub SetViewModel(vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel
        ' A view model of any other type becomes Nothing.
        ViewModel = TryCast(vm, DataFieldImageStripViewModel)
    End Sub

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
    End Sub

    Public Property ViewModel As DataFieldImageStripViewModel
        Get
            Return DirectCast(DataContext, DataFieldImageStripViewModel)
        End Get
        Set(value As DataFieldImageStripViewModel)
            DataContext = value
        End Set
    End Property

    Private Sub DataFieldImageStrip_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' Unlike the date picker, this control only marks the first-focus request as done and does
        ' not move keyboard focus.
        If ViewModel IsNot Nothing AndAlso ViewModel.HasFirstFocus AndAlso Not ViewModel.DoneFirstFocus Then
            ViewModel.DoneFirstFocus = True
        End If
    End Sub
End Class
End Namespace
