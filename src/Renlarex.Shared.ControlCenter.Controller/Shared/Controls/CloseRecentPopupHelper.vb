' Registers one preview mouse-down handler for every DevExpress PopupBorderControl. When a press
' lands where hit testing finds no element, and the popup shows recent-item entries, the handler
' sends a synthetic left click at the cursor through user32 mouse_event. The handler is attached
' in the shared constructor, so callers run the empty Init to make that constructor execute before
' such a popup opens. Any exception in the handler is swallowed and no click is sent.
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Editors
Imports System.Windows
Imports System.Runtime.InteropServices
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Controls.Primitives
Imports System.Windows.Interop
Imports System.Windows.Forms
Imports Telerik.Windows.Controls

Namespace [Shared].Controls
   Public NotInheritable Class CloseRecentPopupHelper
#Region "MouseSimulator class"
      Private Class MouseSimulator

#Region "MouseSimulator declarations"
         'http://msdn.microsoft.com/en-us/library/windows/desktop/ms646260(v=vs.85).aspx
         <DllImport("user32.dll", CharSet:=CharSet.Auto, CallingConvention:=CallingConvention.StdCall)>
         Private Shared Sub mouse_event(ByVal dwFlags As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal cButtons As Integer, ByVal dwExtraInfo As IntPtr)
         End Sub

         Private Const MouseeventfLeftdown As Integer = &H2
         Private Const MouseeventfLeftup As Integer = &H4
         Private Const MouseeventfRightdown As Integer = &H8
         Private Const MouseeventfRightup As Integer = &H10

#End Region

         Public Shared Sub DoMouseClick()
            Dim X As Integer = System.Windows.Forms.Cursor.Position.X
            Dim Y As Integer = System.Windows.Forms.Cursor.Position.Y
            ' Combining the down and up flags sends a full left click in one call, at the current
            ' cursor position.
            mouse_event(MouseeventfLeftdown Or MouseeventfLeftup, X, Y, 0, IntPtr.Zero)
         End Sub

      End Class
#End Region

      Shared Sub New()
         EventManager.RegisterClassHandler(GetType(PopupBorderControl), UIElement.PreviewMouseDownEvent, New MouseButtonEventHandler(AddressOf OnPopupBorderControlPreviewMouseDown))
      End Sub

      ''' <summary>
      ''' Empty on purpose: calling it forces the shared constructor, and so the class handler
      ''' registration, to run once.
      ''' </summary>
      Public Shared Sub Init()
      End Sub

      Private Shared Sub OnPopupBorderControlPreviewMouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
         Try

            Dim thePopupBorderControl As PopupBorderControl = CType(sender, PopupBorderControl)

            If thePopupBorderControl Is Nothing Then Return
            ' A non-Nothing hit means the press is on visible content of the popup, which is left
            ' alone.
            If Not VisualTreeHelper.HitTest(thePopupBorderControl, Mouse.GetPosition(thePopupBorderControl)) Is Nothing Then Return

            Dim containsRecentItemComboBoxEditItem As Boolean = (thePopupBorderControl.FindChildByType(Of AutoCompleteComboBoxTitleItem)() IsNot Nothing)

            Dim hasCorrectDataContext As Boolean = False
            If Not containsRecentItemComboBoxEditItem Then
               Dim firstRecentItemComboBoxEditItem As ComboBoxEditItem = thePopupBorderControl.FindChildByType(Of ComboBoxEditItem)()
               If firstRecentItemComboBoxEditItem IsNot Nothing Then
                  ' If the DataContext is some other type, CType throws; the empty Catch then
                  ' swallows it and no click is sent.
                  hasCorrectDataContext = CType(firstRecentItemComboBoxEditItem.DataContext, DataClassLookupRecentItems) IsNot Nothing
               End If
            End If

            If containsRecentItemComboBoxEditItem Or hasCorrectDataContext Then
               MouseSimulator.DoMouseClick()
            End If
         Catch
         End Try
      End Sub
   End Class
End Namespace
