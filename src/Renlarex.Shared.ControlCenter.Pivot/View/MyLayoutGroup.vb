' A layout group whose group boxes collapse and expand when their title area is clicked.
' MyLayoutGroup overrides the group box factory to return MyGroupBox. Each time MyGroupBox's
' template is applied, it takes its first visual child as the title element and hooks that
' element's left mouse down to switch State between Normal and Collapsed.
Imports DevExpress.Xpf.LayoutControl
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace View
Friend Class MyLayoutGroup

    Inherits DevExpress.Xpf.LayoutControl.LayoutGroup


    Protected Overrides Function CreateGroupBox() As DevExpress.Xpf.LayoutControl.GroupBox
        Return New MyGroupBox
    End Function

End Class

Friend Class MyGroupBox


    Inherits DevExpress.Xpf.LayoutControl.GroupBox

    Protected Property TitleElement As DevExpress.Xpf.Core.Container
    Public Sub New()
        MyBase.New
    End Sub

    Public Overrides Sub OnApplyTemplate()
        If TitleElement IsNot Nothing Then
            ' The handler comes off the old title element before the template is re-applied, so a
            ' replaced element keeps no stale handler and a reused element never gets two
            ' handlers.
            RemoveHandler TitleElement.MouseLeftButtonDown, AddressOf Me.OnTitleElementMouseLeftButtonDown
        End If

        MyBase.OnApplyTemplate
        TitleElement = CType(MyBase.GetVisualChild(0),DevExpress.Xpf.Core.Container)
        If TitleElement IsNot Nothing Then
            AddHandler TitleElement.MouseLeftButtonDown, AddressOf Me.OnTitleElementMouseLeftButtonDown
        End If
    End Sub

    Private Sub OnTitleElementMouseLeftButtonDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        ' Any state other than Normal goes back to Normal, so repeated clicks alternate.
        If Me.State = GroupBoxState.Normal Then
            Me.State = (GroupBoxState.Collapsed)
        Else
            Me.State = GroupBoxState.Normal
        End If
    End Sub
End Class
End Namespace
