' Provides an attached Int32 property that, when set on a Grid, moves that Grid's visual parent
' into the given row of the Grid that contains it. The change callback applies the row at once and
' also hooks Loaded. That way the row is applied again once the element sits in the visual tree,
' which is when the parent chain may first exist.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Namespace PartControls.List.View
    Public Class GridRowHelper

        ''' <summary>
        ''' The default is 0. The callback runs only when the value changes, so an element that
        ''' never sets the property is left alone.
        ''' </summary>
        Public Shared ReadOnly ParentRowProperty As DependencyProperty =
                               DependencyProperty.
                               RegisterAttached("ParentRow", GetType(Int32), GetType(GridRowHelper),
                                                New FrameworkPropertyMetadata(0, AddressOf OnIsParentRow))

        Private Sub New()
        End Sub

        Public Shared Function GetParentRow(ByVal obj As DependencyObject) As Int32
            Return CType(obj.GetValue(ParentRowProperty), Int32)
        End Function


        Public Shared Sub SetParentRow(ByVal obj As DependencyObject, ByVal value As Int32)
            obj.SetValue(ParentRowProperty, value)
        End Sub

        ''' <summary>
        ''' The immediate Update may find no visual parent yet, so the Loaded handler repeats the
        ''' same work after loading.
        ''' </summary>
        Private Shared Sub OnIsParentRow(ByVal obj As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
            Dim targetGrid = TryCast(obj, Grid)
            Update(targetGrid)
            AddHandler targetGrid.Loaded, AddressOf OnLoaded
        End Sub

        Private Shared Sub OnLoaded(ByVal sender As Object, ByVal e As RoutedEventArgs)
            Update(TryCast(sender, DependencyObject))
        End Sub

        Private Shared Sub Update(ByVal obj As DependencyObject)
            Dim parentRow As Int32 = GetParentRow(obj)

            ' Negative values leave the row untouched. For example, a value of 2 on a Grid inside
            ' a Border inside an outer Grid sets Grid.Row of the Border to 2.
            If parentRow >= 0 Then
                Dim child = TryCast(VisualTreeHelper.GetParent(obj), UIElement)
                If child Is Nothing Then Return
                Dim parent = TryCast(VisualTreeHelper.GetParent(child), Grid)
                If parent Is Nothing Then Return
                Grid.SetRow(child, parentRow)
            End If
        End Sub

    End Class
End Namespace
