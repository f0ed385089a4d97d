Imports Renlarex.Shared.ControlCenter.Controller.PartControls.MasterDetail.View

Namespace PartControls.MasterDetail.View
    ''' <summary>
    ''' Interaktionslogik für MasterPartDataEditView.xaml
    ''' </summary>
    Public Class MasterPartDataEditView

        Public Sub New()

            ' Dieser Aufruf ist für den Designer erforderlich.
            InitializeComponent()

            ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        End Sub
        ''' <summary>
        ''' Liefert, bzw. legt das DataContext-Object.
        ''' </summary>
        ''' <value>MasterDetailPartViewModel</value>
        ''' <returns>MasterDetailPartViewModel</returns>
        Property ViewModel() As MasterDetailPartViewModel
            Get
                ' The getter converts DataContext at run time. A DataContext of another type
                ' throws InvalidCastException, and a null DataContext yields Nothing.
                Return DataContext
            End Get
            Set(value As MasterDetailPartViewModel)
                DataContext = value
            End Set
        End Property
    End Class

End Namespace
