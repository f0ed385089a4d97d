' Display control for a data field whose view model is stored as its DataContext. SetViewModel
' accepts any field view model but keeps it only if it is a text block view model; otherwise the
' DataContext becomes Nothing. The Text property reads and writes the view model's Value.
Imports System.Windows

Namespace [Shared].Controls
Partial Class DataFieldTextBlock
    Implements IDataFieldControlCommon

#Region "IDataFieldControlCommon Interface"
    ''' <summary>
    ''' The registration flag is ignored, so both overloads behave the same.
    ''' </summary>
    Public Sub SetViewModel(vm As DataFieldViewModel, registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel
        SetViewModel(vm)
    End Sub

    Public Sub SetViewModel(vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel
        ViewModel = TryCast(vm, DataFieldTextBlockViewModel)
    End Sub

    Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel
        Return ViewModel
    End Function
#End Region

    Public Shared ReadOnly TextProperty As DependencyProperty = DependencyProperty.Register("Text", GetType(String), GetType(DataFieldTextBlock), New FrameworkPropertyMetadata("", FrameworkPropertyMetadataOptions.BindsTwoWayByDefault))
    Public Property Text As String
        Get
            Return Me.ViewModel.Value
        End Get
        Set(value As String)
            Me.ViewModel.Value = value
        End Set
    End Property

    Public Property ViewModel() As DataFieldTextBlockViewModel
        Get
            Return DirectCast(Me.DataContext, DataFieldTextBlockViewModel)
        End Get
        Set(value As DataFieldTextBlockViewModel)
            Me.DataContext = value
        End Set
    End Property

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Private Sub DataFieldTextBox_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' Marks the first-focus request as done without moving focus, so the request is consumed
        ' after the first load.
        If Not ViewModel Is Nothing AndAlso ViewModel.HasFirstFocus AndAlso Not ViewModel.DoneFirstFocus Then
            ViewModel.DoneFirstFocus = True
        End If
    End Sub

End Class
End Namespace
