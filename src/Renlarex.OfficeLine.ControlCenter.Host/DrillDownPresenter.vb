Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Shared.Helpers
Imports Renlarex.OfficeLine.Data.Devices.Application
Imports Renlarex.OfficeLine.Data.Devices.Database
Imports Renlarex.OfficeLine.Data.Access
Imports Renlarex.OfficeLine.Data.Definitions
Imports Renlarex.OfficeLine.ControlCenter.Host.Tools
Imports Renlarex.Shared.RealTimeData.Common.Exceptions
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.ControlCenter.Controller
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics

''' <summary>
''' Hosts a single drill-down part in a ToolView. The part is chosen and filtered by the keys,
''' filters and caller ID in the calling application's ParameterBag.
''' </summary>
Public Class DrillDownPresenter
    Inherits ControlCenterHostBase

    Private _hostedPart As IPartControl

    Private _toolView As ToolView

    Private _isMaximized As Boolean

#Region "Properties"

    Private Property HostedPart As IPartControl
        Get
            Return _hostedPart
        End Get
        Set(ByVal value As IPartControl)
            _hostedPart = value
        End Set
    End Property

    Private Property View() As ToolView
        Get
            Return _toolView
        End Get
        Set(ByVal value As ToolView)
            ' Assigning the same view again does nothing. Otherwise the old view is unblocked
            ' before the swap and the block is applied to the new one, so input blocking
            ' always follows the current view.
            If Not Object.ReferenceEquals(_toolView, value) Then
                RemoveBlockUserInput()

                _toolView = value

                ApplyBlockUserInput()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Diese Eigenschaft wurde als Teil des OL2017-Maximierungsprojektes eingeführt.
    ''' True, wenn das Fenster maximiert wird, false sonst.
    ''' </summary>
    Friend Property IsMaximized() As Boolean
        Get
            Return _isMaximized
        End Get
        Set(ByVal value As Boolean)
            _isMaximized = value
        End Set
    End Property

#End Region

#Region "Initialize"

    Public Overrides Function Initialize(ByVal mandantIn As Mandant,
                                         ByVal parameterBag As ParameterBag,
                                         ByVal client As Object) As Boolean?
        ' Any failure below is rethrown with a resource message, and the original exception is
        ' kept as the inner exception.
        Try

            'Instantiate the part name
            Dim partName As String = GetPartName(parameterBag)

            'Start the timer for logging time
            ProfileOptimizationHelper.StartProfile(partName, True)

            'Get a reference to the javascript method in h_partcontrol.asp to handle button events
            ClientLink = client

            'No need to initialize more than one time. It could happen when the Drilldown event happens 
            'more than one time and the user does not put out the info window between the requests.
            If HostedPart IsNot Nothing Then
                ' A repeated drill-down request reuses this presenter, so the earlier part is
                ' released before a new one is created.
                HostedPart.Release()
                HostedPart = Nothing
            End If

            'Set application properties
            SetApplicationProperties(mandantIn, parameterBag)

            'Get the parameters
            Dim drilldownParameter As DrilldownParameter = GetDrilldownParameter(parameterBag)

            Dim newId As String = GetNewId(parameterBag)
            Dim senderId As String

            'In the initial screen, there is no guid passed, therefore we need to do the lookup to find the current part
            If String.IsNullOrEmpty(newId) Then
                senderId = GetConfigItem(partName, drilldownParameter)
            Else
                senderId = newId
            End If

            'Create the part
            CreateHostedPart(partName, senderId)

            'Initialize the part and add it to the view
            SetupHostedPart(drilldownParameter)

            'Show the part
            ShowHostedPart()

        Catch ex As Exception
            Throw New Exception(My.Resources.InitializeMethodErrorBase, ex)
        End Try
    End Function

#End Region

#Region "Dispose"

    Protected Overrides Sub DisposeManaged()
        'Update the control width and height for the drilldown page
        UpdateControlSize()

        'Save the part
        If HostedPart IsNot Nothing Then
            'Save the part and send the information to the database
            HostedPart.SaveConfiguration()
            HostedPart.Release()

            HostedPart = Nothing
        End If

        If _appInfo IsNot Nothing Then
            _appInfo.Dispose()
        End If
        _appInfo = Nothing
        _clientLink = Nothing
    End Sub

#End Region

#Region "Abstract and Overridable part"


    ''' <summary>
    ''' Get the ToolView for the Drilldown part.
    ''' </summary>
    ''' <returns>The ToolView for the Drilldown part.</returns>
    Public Overrides Function GetView() As System.Windows.Controls.UserControl
        If View Is Nothing Then
            View = New ToolView()
        End If

        Return View
    End Function

    Public Overrides Sub Activate()
        If HostedPart IsNot Nothing Then
            HostedPart.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Cleaning the active parts
    ''' </summary>
    Public Overrides Sub Deactivate()
        If HostedPart IsNot Nothing Then
            HostedPart.Deactivate()
        End If
    End Sub

    ''' <summary>
    ''' The parameters are re-read on every update. Without a hosted part, only the size update
    ''' and the base call happen.
    ''' </summary>
    Public Overrides Function UpdateAsync(ByVal mandantIn As Mandant,
                                          ByVal parameterBag As ParameterBag,
                                          ByVal cancellationToken As Threading.CancellationToken) As System.Threading.Tasks.Task
        'Set application properties
        SetApplicationProperties(mandantIn, parameterBag)

        'Get the parameters
        Dim drilldownParameter As DrilldownParameter = GetDrilldownParameter(parameterBag)

        If HostedPart IsNot Nothing Then
            'Update the part
            HostedPart.Metadata.Drilldown = drilldownParameter

            ' Notify that the Part has changes because we need to confirm the drilldown filter 
            '  as initial selection for the next drilldown
            HostedPart.Metadata.HasChanges = True

            ' Update runs after the new Drilldown and HasChanges are set, so the refresh uses
            ' the new filter.
            HostedPart.Update(True, False)
        End If

        'Update the part width and height
        UpdateControlSize()

        Return MyBase.UpdateAsync(mandantIn, parameterBag, cancellationToken)
    End Function

    Public Overrides Sub Notify(ByVal token As String)
        If HostedPart IsNot Nothing Then
            HostedPart.Notify(token)
        End If
    End Sub

    Public Overrides Function GetCaption() As String
        Dim result As String = String.Empty

        If HostedPart IsNot Nothing Then
            result = HostedPart.Title
        End If

        Return result
    End Function

    ''' <summary>
    ''' Default is 400 scaled by the zoom, e.g. 400 × 1.5 = 600. A nonzero stored layout height
    ''' replaces it and is not scaled by the zoom.
    ''' </summary>
    Public Overrides Function GetPartHeight() As Integer
        ' Default Drilldown-Breite enstpricht "ganzes Bild"
        Dim result As Integer = CInt(400 * ZoomFactor)

        ' Drilldown-Breite aus PartLayout ernehmen, falls vorhanden
        If HostedPart IsNot Nothing Then
            If HostedPart.Metadata IsNot Nothing Then
                If HostedPart.Metadata.Layout IsNot Nothing Then
                    If HostedPart.Metadata.Layout.Height <> 0 Then
                        ' Convert.ToInt32 rounds half to even, so a stored 412.5 gives 412.
                        result = Convert.ToInt32(HostedPart.Metadata.Layout.Height)
                    End If
                End If
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Default is 650 scaled by the zoom, e.g. 650 × 1.2 = 780. A nonzero stored layout width
    ''' replaces it and is not scaled.
    ''' </summary>
    Public Overrides Function GetPartWidth() As Integer
        ' Default Drilldown-Breite enstpricht "ganzes Bild"
        Dim result As Integer = CInt(650 * ZoomFactor)

        ' Drilldown-Breite aus PartLayout ernehmen, falls vorhanden
        If HostedPart IsNot Nothing Then
            If HostedPart.Metadata IsNot Nothing Then
                If HostedPart.Metadata.Layout IsNot Nothing Then
                    If HostedPart.Metadata.Layout.Width <> 0 Then
                        result = Convert.ToInt32(HostedPart.Metadata.Layout.Width)
                    End If
                End If
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Without a part or its metadata, this returns an empty string.
    ''' </summary>
    Public Overrides Function GetHelpID() As String
        ' Dialog-Hilfeseite ermitteln
        Dim dialogName As String = String.Empty

        If HostedPart IsNot Nothing Then
            If HostedPart.Metadata IsNot Nothing Then
                ' Example: Name "Sales", PartnerId "0" and PackageId "1" give
                ' "IDH_Sales_0_1.htm".
                dialogName = "IDH_" &
                    String.Join("_", HostedPart.Metadata.Name, HostedPart.Metadata.PartnerId, HostedPart.Metadata.PackageId) &
                    ".htm"
            End If
        End If

        Return dialogName
    End Function

    Public Overrides Sub ShowHelp(ByVal dialogName As String)
        ' An empty name calls nothing on the client.
        If String.IsNullOrEmpty(dialogName) Then
            Exit Sub
        End If

        ' The name is wrapped as "IDH_" + name + ".htm" and passed quoted to the client's
        ' gbAppHelp function.
        CallClientMethod("gbAppHelp(" & ("IDH_" & dialogName & ".htm").FormatDoubleQuoted & ")")
    End Sub

    ''' <summary>
    ''' Force usercontrols to absorb user input.
    ''' </summary>
    Protected Overrides Sub ApplyBlockUserInput()
        If _toolView IsNot Nothing Then
            ' Input is absorbed only while UserInputIsBlocked. RemoveBlockUserInput always
            ' clears it, whatever that flag says.
            If UserInputIsBlocked Then
                Renlarex.Shared.Dialogs.Wpf.Behavior.AbsorbUserInputBehavior.SetAbsorbInput(_toolView, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Force usercontrols to no longer absorb user input.
    ''' </summary>
    Protected Overrides Sub RemoveBlockUserInput()
        If _toolView IsNot Nothing Then
            Renlarex.Shared.Dialogs.Wpf.Behavior.AbsorbUserInputBehavior.SetAbsorbInput(_toolView, False)
        End If
    End Sub


#End Region

#Region "ParameterBag"

    Private Sub SetApplicationProperties(ByVal mandant As Mandant, ByVal settings As ParameterBag)
        'Validate incoming arguments
        If settings Is Nothing Then
            Throw New ArgumentNullException(NameOf(settings))
        End If

        ' The bag must hold all of these keys. ApplicationId and ApplicationTitle must also be
        ' non-empty.
        SharedFunctions.ValidateParameterBag(settings, { _
                                             "ApplicationId",
                                             "ApplicationTitle",
                                             "AccountingYear",
                                             "ZoomFactor",
                                             "Zoomed",
                                             "ThemeID"
                                         })

        If String.IsNullOrEmpty(settings.StringValues("ApplicationId")) Then _
            Throw New ArgumentNullException("ApplicationId")


        If String.IsNullOrEmpty(settings.StringValues("ApplicationTitle")) Then _
            Throw New ArgumentNullException("ApplicationTitle")

        ' A zoom of 0 is treated as 1, and the corrected value is written back into the
        ' caller's bag.
        If settings.DecimalValues("ZoomFactor") = 0 Then
            settings.DecimalValues("ZoomFactor") = 1
        End If

        ZoomFactor = Convert.ToSingle(settings.DecimalValues("ZoomFactor"))
        IsMaximized = (settings.ShortValues("Zoomed") = True)

        _appInfo = SharedFunctions.GetApplicationInfo(mandant, settings)
        _appInfo.Token = "Drilldown"
    End Sub

    ''' <summary>
    ''' A missing PartName gives an empty string.
    ''' </summary>
    Private Function GetPartName(ByVal parameterBag As ParameterBag) As String
        Dim partName As String = String.Empty

        If parameterBag.ExistParameter("PartName") Then
            partName = parameterBag.StringValues("PartName")
        End If

        Return partName
    End Function

    ''' <summary>
    ''' Returns the Drilldown CallerId
    ''' </summary>
    ''' <param name="parameterBag">The parameterBag containing the CallerId parameter</param>
    ''' <returns>The Drilldown CallerId string.<para/>
    ''' If the Drilldown caller id doesn't exist in the parameterBag, returns an empty string.</returns>
    Public Shared Function GetCallerId(ByVal parameterBag As ParameterBag) As String
        Dim callerId As String = String.Empty

        If parameterBag.ExistParameter("CallerGUID") Then
            callerId = parameterBag.StringValues("CallerGUID")
        End If

        Return callerId
    End Function

    ''' <summary>
    ''' Returns the new Drilldown Id
    ''' </summary>
    ''' <param name="parameterBag">The parameterBag containing the NewId parameter</param>
    ''' <returns>The new Drilldown Id string.<para/>
    ''' If the new Drilldown Id doesn't exist in the parameterBag, returns an empty string.</returns>
    Public Shared Function GetNewId(ByVal parameterBag As ParameterBag) As String
        Dim newId As String = String.Empty

        If parameterBag.ExistParameter("NewGUID") Then
            newId = parameterBag.StringValues("NewGUID")
        End If

        Return newId
    End Function

    ''' <summary>
    ''' Get the drill down keys
    ''' </summary>
    ''' <param name="parameterBag">The parameterBag passed in update method</param>
    ''' <returns>A new instance of DrilldownKeys class</returns>
    Private Function GetKeys(ByVal parameterBag As ParameterBag) As DrilldownKeys
        ' Reads Key, Key2 … Key9 into positions 1 to 9. Missing or empty entries leave their
        ' position unset.
        Dim keys As New DrilldownKeys(), key As String

        For i As Integer = 1 To 9
            key = "Key" & If(i = 1, String.Empty, i.ToString)
            If parameterBag.ExistParameter(key) Then
                Dim textValue = parameterBag.StringValues(key), longType As String
                If String.IsNullOrEmpty(textValue) = False Then
                    ' The first three characters are the data type code as an integer, and the
                    ' rest is the key value. Example: "003ABC" gives type 3 and value "ABC".
                    ' Text shorter than three characters, or a non-numeric prefix, throws.
                    longType = textValue.Substring(0, 3)
                    keys.Set(i, textValue.Substring(3), CType(Integer.Parse(longType), Enumerations.DataTypeExtended))
                End If
            End If
        Next

        Return keys
    End Function

    ''' <summary>
    ''' Get the drill down filter options
    ''' </summary>
    ''' <param name="parameterBag">The parameterBag passed in update method</param>
    ''' <returns>A new instance of DrilldownFilterOptions class</returns>
    Public Shared Function GetFilters(ByVal parameterBag As ParameterBag) As DrilldownFilterOptions
        ' Always yields nine entries, even for filters that are absent, so index i still
        ' matches FilterValue1 / Filter2Value1 … Filter9Value1.
        Dim filters As New DrilldownFilterOptions(), filter As DrilldownFilterOption, value1Key As String, value2Key As String, typeKey As String

        For i As Integer = 1 To 9
            filter = New DrilldownFilterOption()
            value1Key = "Filter" & If(i = 1, String.Empty, i.ToString) & "Value1"
            value2Key = "Filter" & If(i = 1, String.Empty, i.ToString) & "Value2"
            typeKey = "Filter" & If(i = 1, String.Empty, i.ToString) & "Type"

            If parameterBag.ExistParameter(value1Key) Then
                filter.Value1 = parameterBag.StringValues(value1Key)
            End If
            If parameterBag.ExistParameter(value2Key) Then
                filter.Value2 = parameterBag.StringValues(value2Key)
            End If
            If parameterBag.ExistParameter(typeKey) Then
                filter.Type = CType(parameterBag.ShortValues(typeKey), Enumerations.FilterType)
            End If

            filters.Add(filter)
        Next

        Return filters
    End Function

    ''' <summary>
    ''' Returns a instance of <see cref="DrilldownParameter" />
    ''' </summary>
    Private Function GetDrilldownParameter(ByVal parameterBag As ParameterBag) As DrilldownParameter
        Dim drilldownParameter As New DrilldownParameter()

        With drilldownParameter
            .IsInplace = False
            .CallerId = GetCallerId(parameterBag)
            .Keys = GetKeys(parameterBag)
            .Filters = GetFilters(parameterBag)
        End With

        Return drilldownParameter
    End Function

#End Region

#Region "Drilldown RealTimeData"
    Private Function GetConfigItem(ByVal partName As String, ByVal drilldownParameter As DrilldownParameter) As String
        Dim itemId As String = String.Empty
        Dim core As IRealTimeDataCore
        core = CoreFactory.GetCore()

        ' Returns an empty ID when the real-time data core is not initialized.
        If core.IsInitialized Then
            itemId = core.GetDrilldownConfigId(partName, drilldownParameter.CallerId, drilldownParameter.IsInplace,
                                               AppInfo)
        End If

        Return itemId
    End Function

    Private Sub CreateHostedPart(partName As String, configId As String)
        Try
            'Create the part with the matching (keys, filter, and caller)
            Dim c As IRealTimeDataCore
            Dim part As Part = Nothing

            'Create a new instance of IRealTimeDataCore
            c = CoreFactory.GetCore()

            If c.IsInitialized Then
                part = c.GetPart(partName, configId, AppInfo)
            End If

            ' Only Dialog and Window parts can be hosted as a drill-down. Any other type shows
            ' the error graphic and creates no part.
            If part Is Nothing OrElse (part.Type <> Renlarex.Shared.RealTimeData.Common.Enumerations.PartType.Dialog AndAlso
                part.Type <> Renlarex.Shared.RealTimeData.Common.Enumerations.PartType.Window) Then

                ShowErrorMessage(My.Resources.DrilldownPartError)

                Return
            End If

            Dim factory As New Renlarex.Shared.ControlCenter.Controller.PartFactory(Me)
            HostedPart = factory.CreatePartControl(part, False)

            RaisePropertiesChanged()

        Catch ex As ClientException
            ShowErrorMessage(ex.Message)
        Catch ex As ServerException
            ShowErrorMessage(ex.Message)
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

    Private Sub SetupHostedPart(drilldownParameter As DrilldownParameter)
        If HostedPart IsNot Nothing Then
            'Set the new drilldown options
            HostedPart.Metadata.Drilldown = drilldownParameter

            HostedPart.Initialize()
            HostedPart.Prepare(True)
            'Prepare the part before adding it to the container
            HostedPart.Activate()
        End If
    End Sub

    Private Sub ShowHostedPart()
        If View IsNot Nothing AndAlso HostedPart IsNot Nothing Then
            'Set ZoomFactor into view
            View.ZoomFactor = Me.ZoomFactor
            ' The view gets the zoom before the content, so the panel is built at the right
            ' scale.
            View.Content = New SimplePanel(_hostedPart)
        End If
    End Sub

    Private Sub ShowErrorMessage(ByVal message As String)
        'Generate the error graphic
        If View IsNot Nothing Then
            Dim errorGraphic As New ErrorGraphic(message)

            'Show the error graphic
            View.ContentBorder.Child = errorGraphic
        End If
    End Sub

#End Region

#Region "Update drilldown size"
    ''' <summary>
    ''' Update the canvas size of current drilldown page.
    ''' </summary>
    Private Sub UpdateControlSize()

        If HostedPart IsNot Nothing AndAlso
           HostedPart.Metadata IsNot Nothing AndAlso
           HostedPart.Metadata.Layout IsNot Nothing AndAlso
           View IsNot Nothing Then

            'Don't update the cache when window is maximised
            If IsMaximized Then
                Return
            End If

            ' round values
            HostedPart.Metadata.Layout.Width = Core.Tools.Mathematic.Round(HostedPart.Metadata.Layout.Width, 2)
            HostedPart.Metadata.Layout.Height = Core.Tools.Mathematic.Round(HostedPart.Metadata.Layout.Height, 2)

            Dim width As Double = Core.Tools.Mathematic.Round(View.ActualWidth, 2),
                height As Double = Core.Tools.Mathematic.Round(View.ActualHeight, 2)

            'compare values and set the changed flag
            If ChangePropertyValue(Of Double)(HostedPart.Metadata.Layout.Height, height) Then _
                HostedPart.Metadata.HasChanges = True

            If ChangePropertyValue(Of Double)(HostedPart.Metadata.Layout.Width, width) Then _
                HostedPart.Metadata.HasChanges = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True and writes newValue into oldValue only when the two are not equal. For
    ''' value types like Double the Nothing check never hits.
    ''' </summary>
    Private Function ChangePropertyValue(Of T)(ByRef oldValue As T, newValue As T) As Boolean
        If oldValue Is Nothing OrElse newValue Is Nothing Then Return False

        Dim changed = False

        If oldValue.Equals(newValue) = False Then
            oldValue = newValue
            changed = True
        End If

        Return changed
    End Function

#End Region

End Class
