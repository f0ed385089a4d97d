' Chooses the data template for tree list rows. The row whose object is the same instance as the
' view model's root node gets RootNodeTemplate, and all other rows get the base selector's result.
' The view model is taken from the DataContext of the row's view, so the root template applies
' only when that context is a TreePartViewModel.
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Grid.TreeList
Imports Renlarex.Framework.Wpf.Mvvm
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Grid
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.Tree.View
    ''' <summary>
    ''' Give the way to choose which Template to use according to the Data of each item
    ''' </summary>
    Public Class TreeNodeTemplateSelector
        Inherits DataTemplateSelector

#Region "Properties"
        ''' <summary>
        ''' Template to use for the Root node
        ''' </summary>
        Public Property RootNodeTemplate As DataTemplate
#End Region

        Public Overrides Function SelectTemplate(item As Object, container As DependencyObject) As DataTemplate
            Dim data = TryCast(item, RowData)
            ' Any missing link in the chain from item to row, view and DataContext sends the row
            ' to the default template.
            If data IsNot Nothing AndAlso data.Row IsNot Nothing AndAlso data.View IsNot Nothing AndAlso DirectCast(data.View, FrameworkElement).DataContext IsNot Nothing Then
                Dim viewModel As TreePartViewModel = TryCast(DirectCast(data.View, FrameworkElement).DataContext, TreePartViewModel)
                Dim dataRow = TryCast(data.Row, Row)
                ' Identity is compared, not equality, so another row with equal values still gets
                ' the default template.
                If viewModel IsNot Nothing AndAlso _
                    viewModel.HasRootNode AndAlso _
                    dataRow IsNot Nothing AndAlso _
                    ReferenceEquals(viewModel.RootNode, dataRow) Then
                    Return RootNodeTemplate
                End If
            End If

            Return MyBase.SelectTemplate(item, container)
        End Function
    End Class
End Namespace
