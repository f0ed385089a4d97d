' Tells whether the docking layout around the bound element holds a detail document group. The
' bound value is taken as a ContentControl. From there UIHelper.TryFindParent walks up to the
' enclosing DevExpress GroupPanel. Only that panel's direct children are checked, and the result
' is True when any DocumentGroup among them has a DataEditDocumentGroupViewModel data context with
' IsDetailGroup set. The result is meant for a one-way binding.
Imports System.Windows.Controls
Imports DevExpress.Xpf.Docking.VisualElements
Imports DevExpress.Xpf.Docking
Imports System.Windows.Data

Namespace [Shared].Converters
    Friend Class DataEditDetailSplitterConverter
        Implements IValueConverter

        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            Dim tabHost As ContentControl = DirectCast(value, ContentControl)
            Dim groupPanel = Renlarex.Shared.ControlCenter.Controller.Tools.UIHelper.TryFindParent(Of GroupPanel)(tabHost)
            Dim IsDetail As Boolean = False

            ' The loop does not stop at the first match. Once a detail group sets the flag, later
            ' children cannot clear it.
            For i As Integer = 0 To groupPanel.Children.Count - 1
                Dim obj As Object = groupPanel.Children(i)
                If TypeOf (obj) Is DocumentGroup Then
                    Dim documentGroup As DocumentGroup = DirectCast(obj, DocumentGroup)
                    ' A group whose data context is not a DataEditDocumentGroupViewModel is
                    ' ignored rather than treated as an error.
                    Dim documentGroupVM = TryCast(documentGroup.DataContext, PartControls.DataEdit.View.DataEditDocumentGroupViewModel)
                    If Not documentGroupVM Is Nothing AndAlso documentGroupVM.IsDetailGroup Then
                        IsDetail = True
                    End If
                End If
            Next
            Return IsDetail
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            Throw New System.NotImplementedException()
        End Function
    End Class
End Namespace
