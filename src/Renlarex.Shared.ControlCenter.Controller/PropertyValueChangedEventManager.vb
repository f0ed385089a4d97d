' Weak event manager whose start and stop listening hooks both do nothing.
Imports System.Windows

Class PropertyValueChangedEventManager
	Inherits WeakEventManager
	Protected Overrides Sub StartListening(ByVal source As Object)

	End Sub

	Protected Overrides Sub StopListening(ByVal source As Object)

	End Sub
End Class
