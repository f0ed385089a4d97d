' Supplies a layout controller for the custom dock layout manager. It offers exactly three fixed
' items, which the fixed item factory creates from layout item type values 19, 21 and 20 in that
' order and which are returned as a read-only collection.
Imports System.Collections.ObjectModel
Imports DevExpress.Xpf.Docking
Imports DevExpress.Xpf.Docking.Platform
Imports DevExpress.Xpf.Layout.Core

Namespace PartControls.DataEdit.View
  Class MyLayoutController
    Inherits LayoutController

    Sub New(manager As MyDockLayoutManager)
      MyBase.New(manager)
    End Sub
    Protected Overrides Function CreateFixedItemsCollection() As ReadOnlyCollection(Of BaseLayoutItem)
      ' The upper bound of 2 gives three slots, indexes 0 to 2.
      Dim resultList As BaseLayoutItem() = New BaseLayoutItem(2) {}
      resultList(0) = FixedItemFactory.CreateFixedItem(CType(19, LayoutItemType))
      resultList(1) = FixedItemFactory.CreateFixedItem(CType(21, LayoutItemType))
      resultList(2) = FixedItemFactory.CreateFixedItem(CType(20, LayoutItemType))
      Return New ReadOnlyCollection(Of BaseLayoutItem)(resultList)
    End Function

  End Class

End Namespace
