' Keeps a module-wide service locator that the first read of Current creates and that every later
' read returns.
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace [Shared]
	Friend Module ServiceManager
		Private _currentServiceLocator As IServiceLocator

		Public ReadOnly Property Current() As IServiceLocator
			Get
				If _currentServiceLocator Is Nothing Then
					_currentServiceLocator = New ServiceLocator()
				End If

				Return _currentServiceLocator
			End Get
		End Property
	End Module

End Namespace
