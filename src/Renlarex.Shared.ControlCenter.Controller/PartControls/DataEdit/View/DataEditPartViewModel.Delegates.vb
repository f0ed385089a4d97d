' Defines a small record pairing a field view model with its group and page names, and the
' delegate signatures for the DataEdit part view model's events. Several signatures pass data back
' to whoever raises the event: a ByRef flag, a ByRef XML string, or a list the handler fills.
Imports Renlarex.Shared.ControlCenter.Controller.Shared

Namespace PartControls.DataEdit.View

	Friend Class VisibleOrderedFieldsInfo
		Public DataField As DataFieldViewModel
		Public GroupName As String
		Public PageName As String
	End Class

	Partial Class DataEditPartViewModel
		Inherits PartViewModelBase

		Public Delegate Sub ConfigModeEndEventEventHandler()
		Public Delegate Sub ConfigModeStartEventEventHandler()
		Public Delegate Sub DialogDirtyChangedEventEventHandler(sender As Object, e As EventArgs)
		Friend Delegate Sub EnableChildFunctionEventEventHandler(functionName As String, enable As Boolean)
		''' <summary>
		''' A handler sets cancel to True to report back to the raiser through the ByRef parameter.
		''' </summary>
		Public Delegate Sub EnsurePanelIsFocusableToViewEventHandler(sender As Object, page As DataEditPage, pageRow As DataEditPageRow, ByRef cancel As Boolean)
		''' <summary>
		''' The caller supplies the list, and handlers add entries to it rather than return a new
		''' one.
		''' </summary>
		Public Delegate Sub GetVisibleOrderedFieldsFromViewEventHandler(fields As List(Of VisibleOrderedFieldsInfo))
		Public Delegate Sub LayoutConfigFromDialogEventEventHandler()
		''' <summary>
		''' The handler writes the layout XML into xml, and the raiser reads it back after the call.
		''' </summary>
		Public Delegate Sub LayoutStringFromDialogEventEventHandler(ByRef xml As String)
		Public Delegate Sub LayoutStringToDialogAnimatedEventEventHandler(xml As String)
		Public Delegate Sub LayoutStringToDialogEventEventHandler(xml As String)
		Public Delegate Sub OnFieldVisibilityChangedEventHandler(sender As Object)
		Public Delegate Sub UpdateSourceFromViewHandler(sender As Object)

	End Class

End Namespace
