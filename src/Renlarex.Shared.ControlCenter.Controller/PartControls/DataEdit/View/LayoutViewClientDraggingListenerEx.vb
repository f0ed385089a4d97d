' Restricts where a dragged layout element may be dropped. The drop check resolves the group under
' the pointer and refuses drops onto the two root groups and onto any group whose name ends in
' _DetailSplitterGroup. For drop types 4 and 5 it also refuses groups whose name ends in
' _MainGroup.
Imports DevExpress.Xpf.Docking
Imports DevExpress.Xpf.Docking.Platform
Imports DevExpress.Xpf.Layout.Core

Namespace PartControls.DataEdit.View
  Class LayoutViewClientDraggingListenerEx
    Inherits LayoutViewClientDraggingListener

    Public Overrides Function CanDrop(point As System.Windows.Point, element As ILayoutElement) As Boolean
      Return CanIDrop(point, element)
    End Function

    Public Function CanIDrop(point As System.Windows.Point, element As ILayoutElement) As Boolean
      Dim dragInfo As DockLayoutElementDragInfo
      Dim result As Boolean = True
      dragInfo = New DockLayoutElementDragInfo(View, point, element)
      If dragInfo.Target IsNot Nothing Then
        ' A target that is not itself a group is judged by its parent group.
        Dim group As LayoutGroup = If(TypeOf dragInfo.Target Is LayoutGroup, DirectCast(dragInfo.Target, LayoutGroup), dragInfo.Target.Parent)
        If group.Name = "LayoutRoot" OrElse group.Name = "LayoutRootGroup" Then
          result = False
        Else
          If group.Name.EndsWith("_DetailSplitterGroup", StringComparison.Ordinal) Then
            Return False
          End If
          ' Other drop types stay allowed on _MainGroup groups.
          If (dragInfo.DropType = CType(4, DropType) Or dragInfo.DropType = CType(5, DropType)) AndAlso group.Name.EndsWith("_MainGroup", StringComparison.Ordinal) Then
            Return False
          End If
        End If
      End If
      ' With no target under the point, the drop stays allowed.
      Return result
    End Function

  End Class

End Namespace
