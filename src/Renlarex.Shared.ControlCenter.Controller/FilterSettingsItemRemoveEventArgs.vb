''' <summary>
''' This class contains event data for filter settings item removed event.
''' </summary>
Friend Class FilterSettingsItemRemoveEventArgs
	Inherits EventArgs

	''' <summary>
	''' Contains the original data.
	''' </summary>
	Private _filterSettingsItem As Renlarex.Shared.ControlCenter.Controller.Shared.Controls.FilterConfiguration.FilterSettingsItem2
	''' <summary>
	''' Contains the original data.
	''' </summary>
	Friend ReadOnly Property FilterSettingsItem() As Renlarex.Shared.ControlCenter.Controller.Shared.Controls.FilterConfiguration.FilterSettingsItem2
		Get
			' The field is set only in the constructor, so this value never changes after the
			' event is raised.
			Return _filterSettingsItem
		End Get
	End Property

	''' <summary>
	''' Creates a new instance.
	''' </summary>
	Friend Sub New(ByVal item As Renlarex.Shared.ControlCenter.Controller.Shared.Controls.FilterConfiguration.FilterSettingsItem2)
		' Stored without a check, so a Nothing item is kept as given and FilterSettingsItem
		' returns Nothing.
		_filterSettingsItem = item
	End Sub
End Class
