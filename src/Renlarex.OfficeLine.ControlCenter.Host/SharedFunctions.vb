Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Threading
Imports Renlarex.Core.Resources
Imports Renlarex.Licensing.OfficeLine
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Shared.ControlCenter.Controller
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.Wpf.DragDock
Imports Renlarex.Settings.OfficeLine

''' <summary>
''' Shared helpers for parameter validation, licensing, part sizing, zoom gestures and
''' dispatcher pumping.
''' </summary>
Friend Class SharedFunctions

    ''' <summary>
    ''' Held in a shared field so each DoEvents call reuses one delegate instead of creating a
    ''' new one.
    ''' </summary>
    Private Shared ReadOnly exitFrameCallback As DispatcherOperationCallback = AddressOf ExitFrame

    ''' <summary>
    ''' Initiales the Localization.
    ''' </summary>
    Public Shared Sub InitializeLocalization()
        Dim pathLanguage As String = ConfigurationService.CommonSettings.PathLanguage
        Dim isUserLanguageValid As Boolean = LicenseService.LicenseInfo.ValidateUserLanguageForExistingLicense(NlsResourceManager.NlsLanguageId(System.Threading.Thread.CurrentThread.CurrentCulture))
        Localization.SetNlsProperties(isUserLanguageValid, pathLanguage)
    End Sub

    ''' <summary>
    ''' Validates the given parameter collection for the specified parameter names.
    ''' </summary>
    ''' <param name="parameterBag">The parameter collection.</param>
    ''' <param name="parameterNames">An array of parameter names.</param>
    Public Shared Sub ValidateParameterBag(ByVal parameterBag As ParameterBag, ByVal ParamArray parameterNames() As String)
        For Each parameterName In parameterNames
            ' Null or empty names are skipped. The first name absent from the bag throws, and
            ' later names are not checked.
            If Not String.IsNullOrEmpty(parameterName) AndAlso Not parameterBag.ExistParameter(parameterName) Then
                Throw New Exception(My.Resources.InvalidSettingsErrorFormat(parameterName))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Validates and Checks whether we can display the pivot control.
    ''' </summary>
    ''' <param name="token">The token string</param>
    ''' <param name="optionFlags">The option flags</param>
    ''' <param name="mandant">The mandant</param>
    ''' <returns>Returns <c>True</c> if the pivot view is licensed otherwise <c>False</c>.</returns>
    Public Shared Function ValidatePivotLicense(token As String, optionFlags As Integer, mandant As Mandant) As Boolean
        Dim appToken As ApplicationToken = ApplicationToken.FromName(token)

        ' AndAlso keeps Validate from running when no token matches the name; the result is
        ' then False. mandant must not be Nothing, since its CountryId is read.
        Return appToken IsNot Nothing AndAlso DirectCast(LicenseService.LicenseInfo, LicenseInfoBase).Validate(appToken, optionFlags, mandant.CountryId)
    End Function

    ''' <summary>
    ''' Gets the application information.
    ''' </summary>
    ''' <param name="mandant">The mandant.</param>
    ''' <param name="settings">The settings.</param>
    ''' <returns>The application information.</returns>
    Public Shared Function GetApplicationInfo(mandant As Mandant, settings As ParameterBag) As ApplicationContext
        Return ApplicationContextProvider.GetApplicationInfo(mandant, settings)
    End Function

    ''' <summary>
    ''' Gets the initial and minimum size settings of a part based on the part metadata.
    ''' </summary>
    ''' <param name="part">The part control.</param>
    ''' <returns>Returns an instance of the initial and minimum size settings.</returns>
    Public Shared Function GetHeightSettings(part As IPartControl) As SizeSettingValues
        ' The minimum height is at least 100, and the width minimum is always 145. Example:
        ' MinimumHeight 250 and layout height 240 give minimum 250; the layout height is not
        ' above 250, so the initial height stays 200, and as 200 < 250 it becomes 500.
        Dim metadataResult As New SizeSettingValues

        Dim settingHeight As Double = 100
        Dim initialHeight As Double = 200

        If part.Metadata.MinimumHeight > settingHeight Then
            settingHeight = CType(part.Metadata.MinimumHeight, Double)
        End If

        If Not part.Metadata.Layout Is Nothing Then
            If part.Metadata.Layout.Height > settingHeight Then
                ' The layout height is used only when it exceeds the minimum. Example: minimum
                ' 100 with layout 150 gives initial height 150.
                initialHeight = part.Metadata.Layout.Height
            End If
        End If

        If initialHeight < settingHeight Then
            initialHeight = settingHeight * 2
        End If

        metadataResult.DefaultHeight = initialHeight
        metadataResult.MinSize = New System.Windows.Size(145, settingHeight)

        Return metadataResult
    End Function

    Public Shared Sub ZoomByUser(zoomSlider As Slider, e As MouseWheelEventArgs)
        ' The wheel zooms only while either Ctrl key is held.
        If Keyboard.IsKeyDown(Key.LeftCtrl) OrElse Keyboard.IsKeyDown(Key.RightCtrl) Then
            ' Each wheel event moves the zoom by 0.1 whatever the size of Delta. The Slider
            ' keeps Value within its Minimum and Maximum.
            zoomSlider.Value += If(e.Delta > 0, 0.1#, -0.1#)
        End If
    End Sub

    ''' <summary>
    ''' True only for a middle-button press while Ctrl is held. The caller performs the reset.
    ''' </summary>
    Public Shared Function ShouldZoomResetByUser(zoomSlider As Slider, e As MouseButtonEventArgs) As System.Boolean
        Dim result = False
        If Keyboard.IsKeyDown(Key.LeftCtrl) OrElse Keyboard.IsKeyDown(Key.RightCtrl) Then
            If e.MiddleButton = MouseButtonState.Pressed Then
                result = True
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Allows the window to update its UI elements.
    ''' </summary>
    ''' <param name="priority">The Dispacher Priority to proceed.</param>
    Public Shared Sub DoEvents(ByVal priority As DispatcherPriority)
        Try
            ' Runs a nested message loop that ends once ExitFrame clears the frame's Continue
            ' flag.
            Dim frame = New DispatcherFrame()

            ' this will start DispatcherFrame.ExitFrame execution on dispatcher
            ' after message queue will process all messages with higher
            ' priority than DispatcherPriority.Input
            Dim [exit] = System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(priority, exitFrameCallback, frame)

            ' this will start our custom dispatcher execution
            ' and block here waiting, while secondary dispatcher exit
            System.Windows.Threading.Dispatcher.PushFrame(frame)

            ' it is bad idea to call it that way, because it is executing in
            ' secondary dispatcher main loop and most probably you want
            ' it completed or aborted
            If ([exit].Status <> DispatcherOperationStatus.Completed) Then
                ' Aborted so the queued exit operation cannot run later against a frame that
                ' is already gone.
                [exit].Abort()
            End If
        Catch ex As Exception
            ' Just catch any error because the method was called on shutdown and in that case dozens of COM exceptions happen.
        End Try
    End Sub

    ''' <summary>
    ''' Allows the window to update its UI elements.
    ''' </summary>
    Public Shared Sub DoEvents()
        ' Background is below Input, Render and Loaded, so layout, rendering and input are
        ' processed before the frame exits.
        DoEvents(DispatcherPriority.Background)
    End Sub

    Private Shared Function ExitFrame(state As Object) As Object
        Dim frame As DispatcherFrame = DirectCast(state, DispatcherFrame)

        ' Setting Continue to False makes PushFrame return.
        frame.Continue = False
        Return Nothing
    End Function

End Class
