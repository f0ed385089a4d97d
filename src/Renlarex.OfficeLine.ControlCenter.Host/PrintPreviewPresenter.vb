' Builds a print-preview host that puts a single list or chart export into a ToolView, driven
' entirely by the values in a ParameterBag. Initialize validates the bag and applies the
' application settings. It then reads the part values, creates the view if GetView has not already
' done so, and places the matching PartExport in the view's ContentBorder. The View setter moves
' input blocking from the old view to the new one. DisposeManaged releases the export, clears the
' view, saves export settings and drops the application context and client link.
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.ControlCenter.Host.My.Resources
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Shared.Helpers
Imports Renlarex.Shared.ControlCenter.Controller
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Chart
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List
Imports Renlarex.Shared.Dialogs.Wpf.Behavior
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports System.Windows

Public Class PrintPreviewPresenter
	Inherits ControlCenterHostBase

#Region "Private Fields"

	''' <summary>
	''' Backing field for View; the blocking methods read it directly, so it must already hold the
	''' current view when they run.
	''' </summary>
	Private _toolView As ToolView

#End Region

#Region "Constructor"

	''' <summary>
	''' Default Constructor
	''' </summary>
	Public Sub New()

	End Sub

#End Region

#Region "Internal Properties"

	''' <summary>
	''' Every assignment goes through this setter so the input-blocking state always follows the
	''' view that is currently shown.
	''' </summary>
	Private Property View As ToolView
		Get
			Return _toolView
		End Get
		Set(value As ToolView)
			' Assigning the same instance again returns early, so blocking is not switched off and
			' back on needlessly.
			If _toolView Is value Then
				Return
			End If

			' Remove the input blocking from the old view
			RemoveBlockUserInput()

			' Assigned between the two calls because each call acts on whatever _toolView holds at
			' that moment: the old view is unblocked first, then the new one is blocked.
			_toolView = value

			' Apply input blocking to the new view
			ApplyBlockUserInput()
		End Set
	End Property

	''' <summary>
	''' Set during Initialize from the bag's Zoomed entry.
	''' </summary>
	Friend Property IsMaximized As Boolean

#End Region

#Region "ControlCenterHostBase"

	''' <summary>
	''' Initialize the host
	''' </summary>
	''' <param name="mandantIn">Reference to current mandant object</param>
	''' <param name="parameterBag">Collection of settings for initalizing</param>
	''' <param name="client">Reference to the calling client</param>
	''' <remarks>The parameterBag must define at least the settings item <c>AppToken</c>.</remarks>
	''' <returns>Nothing (useless return value used only to modify the prototype of the method)</returns>
	Public Overrides Function Initialize(ByVal mandantIn As Mandant, ByVal parameterBag As ParameterBag, ByVal client As Object) As Boolean?
		' Any failure in the steps below, including the ArgumentNullExceptions from
		' SetApplicationProperties, is rethrown wrapped in one exception with the resource
		' message.
		Try
			Dim partName = GetPartName(parameterBag)
			ProfileOptimizationHelper.StartProfile(partName, True)

			' SetApplicationProperties later overwrites this with the bag's ClientLink entry, so
			' the bag value is the one that remains.
			ClientLink = client

			SetApplicationProperties(mandantIn, parameterBag)

			' Only read after SetApplicationProperties has validated the bag and created _appInfo.
			AppInfo.Token = GetAppToken(parameterBag)

			Dim partId = GetPartId(parameterBag)
			Dim mode = GetExportMode(parameterBag)
			Dim caption = GetPartTitle(parameterBag)
			' A missing PartType entry yields 0, which is then converted to PartType.
			Dim partKind = GetPartType(parameterBag)
			Dim imagePath = GetImagePath(parameterBag)
			Dim numberFormat = GetPageNumberFormat(mandantIn)
			Dim serviceId = GetPartServiceId(parameterBag)

			Dim export As PartExport = Nothing

			' Reuses a view that GetView may already have handed to the caller, so the export
			' lands in the control that is actually displayed.
			If View Is Nothing Then
				View = New ToolView()
			End If

			' If the kind is neither List nor Chart, export stays Nothing and the border below
			' receives no child.
			Select Case partKind
				Case PartType.List
					' Reads View.ControlCenterGrid, so View is created above first.
					export = New ListPartExport(New ListPartControl(Me, New ListPart, False), partName, partId, mode, numberFormat, caption, String.Empty, View.ControlCenterGrid, serviceId)
				Case PartType.Chart
					' Unlike the list case, the chart export receives the ImagePath value instead
					' of an empty string.
					export = New ChartPartExport(New ChartPartControl(Me, New ChartPart, False), partName, partId, mode, numberFormat, caption, imagePath, View.ControlCenterGrid, serviceId)
			End Select

			View.ContentBorder.Child = export
			' Applied after the child is set, whichever case was chosen.
			View.ContentBorder.Margin = New Thickness(1, 1, 0, 0)
			View.ContentBorder.BorderThickness = New Thickness(0)
			View.ContentBorder.CornerRadius = New CornerRadius(0)
		Catch ex As Exception
			Throw New Exception(Resources.InitializeMethodErrorBase, ex)
		End Try

		Return Nothing
	End Function

	''' <summary>
	''' Release used ressources.
	''' </summary>
	Protected Overrides Sub DisposeManaged()
		' Only a PartExport child is released and cleared; with any other child, View is left in
		' place.
		If View.ContentBorder.Child IsNot Nothing AndAlso TypeOf View.ContentBorder.Child Is PartExport Then
			Dim part = DirectCast(View.ContentBorder.Child, PartExport)
			part.Release()

			View.ContentBorder.Child = Nothing
			' Going through the setter also removes the input blocking from the old view.
			View = Nothing
		End If

		' Runs whether or not an export was released.
		SaveExportSettings()

		If _appInfo IsNot Nothing Then
			_appInfo.Dispose()
		End If
		' Both references are cleared even when _appInfo was already Nothing.
		_appInfo = Nothing
		_clientLink = Nothing
	End Sub

	''' <summary>
	''' Gets the UserControl for the host
	''' </summary>
	''' <returns>The host view</returns>
	Public Overrides Function GetView() As System.Windows.Controls.UserControl
		' Created lazily, so either GetView or Initialize may be the first to create the view.
		If View Is Nothing Then
			View = New ToolView()
		End If

		Return View
	End Function

	''' <summary>
	''' Opens the OfficeLine Help for the specified Dialog
	''' </summary>
	''' <param name="dialogName">Name of the dialog</param>
	Public Overrides Sub ShowHelp(ByVal dialogName As String)
		' Empty
	End Sub

	''' <summary>
	''' Applies the input blocking to the user control.
	''' </summary>
	Protected Overrides Sub ApplyBlockUserInput()
		' Blocking is applied only while the base reports blocked input and a view exists.
		If _toolView IsNot Nothing AndAlso UserInputIsBlocked Then
			AbsorbUserInputBehavior.SetAbsorbInput(_toolView, True)
		End If
	End Sub

	''' <summary>
	''' Removes the input blocking from the user control.
	''' </summary>
	Protected Overrides Sub RemoveBlockUserInput()
		' Clears blocking whenever a view exists, whatever its current state.
		If _toolView IsNot Nothing Then
			AbsorbUserInputBehavior.SetAbsorbInput(_toolView, False)
		End If
	End Sub

#End Region

#Region "Private methods"

	''' <summary>
	''' Validates and sets the given application propertie values
	''' </summary>
	''' <param name="mandant">The mandant object.</param>
	''' <param name="settings">A dictionary containing the properties to validate and set.</param>
	Private Sub SetApplicationProperties(ByVal mandant As Mandant, ByVal settings As ParameterBag)
		If settings Is Nothing Then
			Throw New ArgumentNullException("settings")
		End If

		' Only checks that the keys are present; the value checks follow below.
		SharedFunctions.ValidateParameterBag(settings, "ApplicationId", "ApplicationTitle", "AccountingYear", "ZoomFactor", "Zoomed", "ThemeID", "ClientLink")

		If String.IsNullOrEmpty(settings.StringValues("ApplicationId")) Then
			Throw New ArgumentNullException("ApplicationId")
		End If

		If String.IsNullOrEmpty(settings.StringValues("ApplicationTitle")) Then
			Throw New ArgumentNullException("ApplicationTitle")
		End If

		' A year of 0 is treated as missing.
		If settings.ShortValues("AccountingYear") = 0 Then
			Throw New ArgumentNullException("AccountingYear")
		End If

		' A ZoomFactor of 0 is written back as 1 inside the bag itself, before GetApplicationInfo
		' reads the same bag.
		If settings.DecimalValues("ZoomFactor") = 0 Then
			settings.DecimalValues("ZoomFactor") = 1
		End If

		' Compares with -1, the numeric value of VB True: Zoomed -1 gives True and 0 gives False.
		Me.IsMaximized = settings.ShortValues("Zoomed") = -1

		ClientLink = settings.ObjectValues("ClientLink")

		_appInfo = SharedFunctions.GetApplicationInfo(mandant, settings)
	End Sub

#Region "Get values from the parameterbag"

	''' <summary>
	''' Like the getters below, returns the type's default value (empty string, 0 or Guid.Empty)
	''' when the key is absent.
	''' </summary>
	Private Function GetPartName(ByVal parameterBag As ParameterBag) As String
		Dim partName = String.Empty

		If (parameterBag.ExistParameter("PartName")) Then
			partName = parameterBag.StringValues("PartName")
		End If

		Return partName
	End Function

	Private Function GetPartServiceId(ByVal parameterBag As ParameterBag) As Guid
		Dim serviceId = Guid.Empty

		If (parameterBag.ExistParameter("PartServiceId")) Then
			' A value that is present but malformed makes the Guid constructor throw a
			' FormatException, which Initialize then wraps.
			serviceId = New Guid(parameterBag.StringValues("PartServiceId"))
		End If

		Return serviceId
	End Function

	Private Function GetPartTitle(ByVal parameterBag As ParameterBag) As String
		Dim caption = String.Empty

		If (parameterBag.ExistParameter("Caption")) Then
			caption = parameterBag.StringValues("Caption")
		End If

		Return caption
	End Function

	Private Function GetPartId(ByVal parameterBag As ParameterBag) As String
		Dim partId = String.Empty

		If (parameterBag.ExistParameter("PartGUID")) Then
			partId = parameterBag.StringValues("PartGUID")
		End If

		Return partId
	End Function

	Private Function GetExportMode(ByVal parameterBag As ParameterBag) As Short
		Dim mode As Short

		If (parameterBag.ExistParameter("Mode")) Then
			mode = parameterBag.ShortValues("Mode")
		End If

		Return mode
	End Function

	''' <summary>
	''' The Short read from the bag is returned as PartType; a missing key gives 0.
	''' </summary>
	Private Function GetPartType(ByVal parameterBag As ParameterBag) As PartType
		Dim partType As Short

		If (parameterBag.ExistParameter("PartType")) Then
			partType = parameterBag.ShortValues("PartType")
		End If

		Return partType
	End Function

	Private Function GetImagePath(ByVal parameterBag As ParameterBag) As String
		Dim imagePath = String.Empty

		If (parameterBag.ExistParameter("ImagePath")) Then
			imagePath = parameterBag.StringValues("ImagePath")
		End If

		Return imagePath
	End Function

	Private Function GetPageNumberFormat(ByVal mandant As Mandant) As Short
		If (mandant Is Nothing) Then
			' Without a mandant, the page-number format falls back to 1.
			Return 1
		End If

		Return mandant.PropertyManager.PropertiesAllUsers.GetInt16(&H3D, 0S, 1S)
	End Function

	Private Function GetAppToken(ByVal parameterBag As ParameterBag) As String
		Dim appToken = String.Empty

		If (parameterBag.ExistParameter("AppToken")) Then
			appToken = parameterBag.StringValues("AppToken")
		End If

		Return appToken
	End Function

#End Region

#End Region
End Class
