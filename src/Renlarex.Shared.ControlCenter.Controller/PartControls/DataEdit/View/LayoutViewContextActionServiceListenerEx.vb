' Handles context actions for docked layout elements. Action value 10 scrolls the element's item
' forward and 9 scrolls it back, using the base class's scroll helpers. Every other action, and
' any element without a dock item, is reported as not handled.
Imports DevExpress.Xpf.Docking.Platform
Imports DevExpress.Xpf.Layout.Core

Namespace PartControls.DataEdit.View
  Class LayoutViewContextActionServiceListenerEx
    Inherits LayoutViewContextActionServiceListener

    Public Overrides Function OnExecute(element As ILayoutElement, action As ContextAction) As Boolean
      Dim dockElement As IDockLayoutElement = TryCast(element, IDockLayoutElement)
      If dockElement Is Nothing OrElse dockElement.Item Is Nothing Then
        Return False
      End If
      Dim item = dockElement.Item
      Select Case action
        Case CType(10, ContextAction)
          Return ScrollNextCore(item)
        Case CType(9, ContextAction)
          Return ScrollPrevCore(item)
        Case Else
          Return False
      End Select
    End Function

  End Class

End Namespace
