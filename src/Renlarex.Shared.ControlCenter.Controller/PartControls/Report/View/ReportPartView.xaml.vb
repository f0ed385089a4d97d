' Code-behind for the report part's WPF view; ViewModel is a typed wrapper over DataContext, so
' bindings see exactly what InitializeView assigns.
Namespace PartControls.Report.View

    Partial Public Class ReportPartView

#Region "Constructors"

        Public Sub New(ByVal presenter As ReportPartControl)
            InitializeComponent()
        End Sub

#End Region 'Constructors

#Region "Properties"

        Public Property ViewModel() As ReportPartViewModel
            Get
                Return DirectCast(Me.DataContext, ReportPartViewModel)
            End Get
            Set(value As ReportPartViewModel)
                Me.DataContext = value
            End Set
        End Property

#End Region 'Properties

    End Class

End Namespace
