' Supplies a layout view whose listener registration uses the drop-restricting client dragging
' listener and the scrolling context action listener from this folder. These run alongside the
' stock drag, reorder, selection, interaction and action listeners.
Imports System.Windows
Imports DevExpress.Xpf.Docking
Imports DevExpress.Xpf.Layout.Core
Imports DevExpress.Xpf.Docking.Platform

Namespace PartControls.DataEdit.View
  Class LayoutViewEx
    Inherits LayoutView

    Sub New(viewUIElement As IUIElement)
      MyBase.New(viewUIElement)
    End Sub
    ''' <summary>
    ''' The base implementation is not called, so this list alone decides which listeners this
    ''' method registers.
    ''' </summary>
    Protected Overrides Sub RegisterListeners()
      RegisterUIServiceListener(New LayoutViewRegularDragListener())
      RegisterUIServiceListener(New LayoutViewFloatingDragListener())
      RegisterUIServiceListener(New LayoutViewReorderingListener())
      RegisterUIServiceListener(New LayoutViewClientDraggingListenerEx())
      RegisterUIServiceListener(New LayoutViewNonClientDraggingListener())
      RegisterUIServiceListener(New LayoutViewUIInteractionListener())
      RegisterUIServiceListener(New LayoutViewSelectionListener())
      RegisterUIServiceListener(New LayoutViewActionListener())
      RegisterUIServiceListener(New LayoutViewContextActionServiceListenerEx())
    End Sub


  End Class

End Namespace
