' A combo box entry that cannot be selected, focused, clicked or styled, so it serves as a heading
' row; its shared constructor calls CloseRecentPopupHelper.Init.
Imports DevExpress.Xpf.Editors

Namespace [Shared].Controls
   Friend Class AutoCompleteComboBoxTitleItem
      Inherits AutoCompleteComboBoxEditItem

      Shared Sub New()
         CloseRecentPopupHelper.Init()
      End Sub

      Public Sub New(ByVal index As Integer)
         MyBase.New(index)
         Me.IsSelected = False
         Me.IsEnabled = False
         Me.IsHitTestVisible = False
         Me.Focusable = False
         Me.Style = Nothing
      End Sub
   End Class
End Namespace
