Namespace [Shared].Controls.ButtonBar2
'''<summary>
'''PrimaryButtonBar
'''</summary>
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>  _
Partial Class PrimaryButtonBar
    Inherits System.Windows.Controls.UserControl
    Implements System.Windows.Markup.IComponentConnector
    
    
    #ExternalSource("..\..\..\..\Shared\Controls\ButtonBar2\PrimaryButtonBar.xaml",26)
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents SaldoBarStackpanel As System.Windows.Controls.StackPanel
    
    #End ExternalSource
    
    
    #ExternalSource("..\..\..\..\Shared\Controls\ButtonBar2\PrimaryButtonBar.xaml",27)
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents KontoSollStack As System.Windows.Controls.StackPanel
    
    #End ExternalSource
    
    
    #ExternalSource("..\..\..\..\Shared\Controls\ButtonBar2\PrimaryButtonBar.xaml",28)
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents SollMatchcode As Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldTextBox
    
    #End ExternalSource
    
    
    #ExternalSource("..\..\..\..\Shared\Controls\ButtonBar2\PrimaryButtonBar.xaml",29)
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents SollSaldo As Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldTextBox
    
    #End ExternalSource
    
    
    #ExternalSource("..\..\..\..\Shared\Controls\ButtonBar2\PrimaryButtonBar.xaml",33)
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents KontoHabenStack As System.Windows.Controls.StackPanel
    
    #End ExternalSource
    
    
    #ExternalSource("..\..\..\..\Shared\Controls\ButtonBar2\PrimaryButtonBar.xaml",34)
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents HabenMatchcode As Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldTextBox
    
    #End ExternalSource
    
    
    #ExternalSource("..\..\..\..\Shared\Controls\ButtonBar2\PrimaryButtonBar.xaml",35)
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents HabenSaldo As Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldTextBox
    
    #End ExternalSource
    
    
    #ExternalSource("..\..\..\..\Shared\Controls\ButtonBar2\PrimaryButtonBar.xaml",42)
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents ButtonBarBorder As System.Windows.Controls.Border
    
    #End ExternalSource
    
    
    #ExternalSource("..\..\..\..\Shared\Controls\ButtonBar2\PrimaryButtonBar.xaml",44)
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents ButtonStack As System.Windows.Controls.StackPanel
    
    #End ExternalSource
    
    
    #ExternalSource("..\..\..\..\Shared\Controls\ButtonBar2\PrimaryButtonBar.xaml",45)
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents CheckBoxBarBorder As System.Windows.Controls.Border
    
    #End ExternalSource
    
    
    #ExternalSource("..\..\..\..\Shared\Controls\ButtonBar2\PrimaryButtonBar.xaml",47)
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents CheckboxStack As System.Windows.Controls.StackPanel
    
    #End ExternalSource
    
    
    #ExternalSource("..\..\..\..\Shared\Controls\ButtonBar2\PrimaryButtonBar.xaml",48)
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")>  _
    Friend WithEvents chkAbschluss As DevExpress.Xpf.Editors.CheckEdit
    
    #End ExternalSource
    
    Private _contentLoaded As Boolean
    
    '''<summary>
    '''InitializeComponent
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0")>  _
    Public Sub InitializeComponent() Implements System.Windows.Markup.IComponentConnector.InitializeComponent
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = true
        Dim resourceLocater As System.Uri = New System.Uri("/Renlarex.Shared.ControlCenter.Controller;component/shared/controls/buttonbar2/prim"& _ 
                "arybuttonbar.xaml", System.UriKind.Relative)
        
        #ExternalSource("..\..\..\..\Shared\Controls\ButtonBar2\PrimaryButtonBar.xaml",1)
        System.Windows.Application.LoadComponent(Me, resourceLocater)
        
        #End ExternalSource
    End Sub
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never),  _
     System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes"),  _
     System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Maintainability", "CA1502:AvoidExcessiveComplexity"),  _
     System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1800:DoNotCastUnnecessarily")>  _
    Public Sub Connect(ByVal connectionId As Integer, ByVal target As Object) Implements System.Windows.Markup.IComponentConnector.Connect
        If (connectionId = 1) Then
            Me.SaldoBarStackpanel = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 2) Then
            Me.KontoSollStack = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 3) Then
            Me.SollMatchcode = CType(target,Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldTextBox)
            Return
        End If
        If (connectionId = 4) Then
            Me.SollSaldo = CType(target,Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldTextBox)
            Return
        End If
        If (connectionId = 5) Then
            Me.KontoHabenStack = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 6) Then
            Me.HabenMatchcode = CType(target,Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldTextBox)
            Return
        End If
        If (connectionId = 7) Then
            Me.HabenSaldo = CType(target,Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldTextBox)
            Return
        End If
        If (connectionId = 8) Then
            Me.ButtonBarBorder = CType(target,System.Windows.Controls.Border)
            Return
        End If
        If (connectionId = 9) Then
            Me.ButtonStack = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 10) Then
            Me.CheckBoxBarBorder = CType(target,System.Windows.Controls.Border)
            Return
        End If
        If (connectionId = 11) Then
            Me.CheckboxStack = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 12) Then
            Me.chkAbschluss = CType(target,DevExpress.Xpf.Editors.CheckEdit)
            Return
        End If
        Me._contentLoaded = true
    End Sub
End Class
End Namespace
