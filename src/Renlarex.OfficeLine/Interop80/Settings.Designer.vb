Option Strict On
Option Explicit On


Namespace Interop80

	''' <summary>
	''' The settings class that My.Settings of this assembly returns (My\MySettingsProperty.Designer.vb),
	''' in the form the settings designer gives it for the other versions' facades. It defines no settings.
	''' </summary>
	<Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
	 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
	Partial Friend NotInheritable Class Settings
		Inherits Global.System.Configuration.ApplicationSettingsBase
		
		Private Shared defaultInstance As Settings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New Settings()),Settings)
		
		Public Shared ReadOnly Property [Default]() As Settings
			Get
				Return defaultInstance
			End Get
		End Property
	End Class
End Namespace
