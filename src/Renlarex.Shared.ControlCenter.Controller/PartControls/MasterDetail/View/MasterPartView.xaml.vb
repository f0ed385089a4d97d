Imports Renlarex.Shared.ControlCenter.Controller.PartControls.MasterDetail.View
Imports Renlarex.Shared.ControlCenter.Theme
Imports System.Windows.Controls
Namespace PartControls.MasterDetail.View
    ''' <summary>
    ''' Interaktionslogik für MasterPartView.xaml
    ''' </summary>
    Public Class MasterPartView
        Inherits UserControl

        Public Sub New()
            ' The theme is applied before InitializeComponent, so it is already on the control
            ' while the XAML elements are created.
            SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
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
                ' Same cast as in MasterPartDataEditView: a DataContext that is not a
                ' MasterDetailPartViewModel throws InvalidCastException.
                Return DataContext
            End Get
            Set(value As MasterDetailPartViewModel)
                DataContext = value
            End Set
        End Property
    End Class

End Namespace
