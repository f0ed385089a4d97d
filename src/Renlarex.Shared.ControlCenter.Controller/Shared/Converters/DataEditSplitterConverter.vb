' Decides whether the splitter next to the bound element should show, by looking at the direct
' children of the enclosing DevExpress GroupPanel. Two flags are gathered. hasTabs is set by any
' DocumentGroup whose DataEditDocumentGroupViewModel is not a detail group. listPanelHasColums is
' set by any LayoutPanel named "ListPanel"; the panel's columns are not inspected, only its
' presence. The result is True only when both flags are set.
Imports System.Windows.Controls
Imports DevExpress.Xpf.Docking
Imports DevExpress.Xpf.Docking.VisualElements
Imports System.Windows.Data

Namespace [Shared].Converters
    Friend Class DataEditSplitterConverter
        Implements IValueConverter

        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            Dim tabHost As ContentControl = DirectCast(value, ContentControl)

            'Das Splitter wird ausgeblendet, wenn keine Spalten in der Liste vorhanden sind. (Kopfdatenliste)
            Dim groupPanel = Renlarex.Shared.ControlCenter.Controller.Tools.UIHelper.TryFindParent(Of GroupPanel)(tabHost)
            ' Both flags start False, so an empty panel or one with unrelated children yields
            ' False.
            Dim hasTabs As Boolean = False
            Dim listPanelHasColums As Boolean = False

            For i As Integer = 0 To groupPanel.Children.Count - 1
                Dim obj As Object = groupPanel.Children(i)
                If TypeOf (obj) Is DocumentGroup Then
                    Dim documentGroup As DocumentGroup = DirectCast(obj, DocumentGroup)
                    Dim documentGroupVM = TryCast(documentGroup.DataContext, PartControls.DataEdit.View.DataEditDocumentGroupViewModel)
                    If Not documentGroupVM Is Nothing AndAlso Not documentGroupVM.IsDetailGroup Then
                        hasTabs = True
                    End If
                ElseIf TypeOf (obj) Is LayoutPanel Then
                    Dim listPanel As LayoutPanel = DirectCast(obj, LayoutPanel)
                    ' The match is by the exact name string; renaming the panel in the layout
                    ' turns this flag off.
                    If listPanel.Name = "ListPanel" Then
                        listPanelHasColums = True
                    End If
                End If
            Next

            ' CInt(True) is -1 in Visual Basic, so two True flags give -1 * -1 = 1, which CBool
            ' turns into True. If either flag is False the product is 0, which gives False. The
            ' expression is a logical AND.
            Dim result As Integer = (CInt(CInt(listPanelHasColums) * CInt(hasTabs)))
            Return CBool(result)
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            Throw New System.NotImplementedException()
        End Function
    End Class
End Namespace
