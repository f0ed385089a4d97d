' Event data a handler answers through IsAutocompletePossible, which starts False.
Namespace [Shared].Controls
   Friend Class GetAutocompletePossibleEventArgs
      Inherits EventArgs
      Public Property IsAutocompletePossible As Boolean
      Public Sub New()
         Me.IsAutocompletePossible = False
      End Sub
   End Class
End Namespace
