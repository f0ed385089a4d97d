' Base class for configurators that edit an IPartControl through a lightbox dialog. Subclasses
' supply the model, view and command-binding setup, which Initialize runs in that order, and they
' also supply the close-outcome handlers. CreateLightBox or CreateLightBox2 deactivates the part's
' host and opens a dialog. The matching closed handler sends a true result to HandleCloseOnTrue
' unless _okHandled is set, sends a false result to HandleCloseOnFalse, and then reactivates the
' host.
Imports System.Windows
Imports System.Windows.Interop
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox
Imports Renlarex.Shared.RealTimeData.Common.Enumerations


Namespace [Shared]

   Friend MustInherit Class ConfiguratorBase

      Protected _host As IHost
      Protected _part As IPartControl
      Protected _lightBox As ConfigurationLightBox
      Protected _lightBox2 As ConfigurationLightBox2
      ''' <summary>
      ''' When True, a true close result skips HandleCloseOnTrue.
      ''' </summary>
      Protected _okHandled As Boolean

      Sub New(ByVal part As IPartControl, ByVal host As IHost)
         _host = host
         _part = part
      End Sub

      Protected MustOverride Sub InitializeModel()
      Protected MustOverride Sub InitializeView()
      Protected MustOverride Sub InitializeCommandBindings()

      Protected Sub Initialize()
         InitializeModel()
         InitializeView()
         InitializeCommandBindings()
      End Sub

      ''' <summary>
      ''' Unlike CreateLightBox, this variant tolerates a missing part and shows a modal window;
      ''' ShowDialog does not return until the window closes.
      ''' </summary>
      Protected Sub CreateLightBox2(ByVal title As String, ByVal view As LightBox.ILightboxContent)

         If view Is Nothing Then Throw New ArgumentNullException("view")

         _lightBox2 = New LightBox.ConfigurationLightBox2(Me._host.AppInfo, view, title, Me, True, MessageType.Question, False)

         AddHandler _lightBox2.WindowClosed, AddressOf OnLightbox2Closed

         If _part IsNot Nothing Then
            _part.Host.DeactivateBeforeLightBox()
         End If

         'Zwingen, auf dem Thread des Access Forms auszuführen
         Dim helper As New WindowInteropHelper(_lightBox2)
         ' A handle of 0 leaves the window without an owner.
         If _host.AccessFormHandle <> 0 Then
            helper.Owner = New System.IntPtr(_host.AccessFormHandle)
         End If
         Me._lightBox2.ShowDialog()

      End Sub

      Private Sub OnLightbox2Closed(ByVal sender As Object, ByVal e As LightBoxClosedEventArgs)


         ' A true result with _okHandled already set runs neither handler, but the host is still
         ' reactivated.
         If e.LightBoxResult AndAlso Me._okHandled = False Then
            HandleCloseOnTrue()
         ElseIf e.LightBoxResult = False Then
            HandleCloseOnFalse()
         End If

         If _part IsNot Nothing Then
            _part.Host.ActivateAfterLightBox()
         End If

      End Sub

      Protected Sub CloseLightBox2()
         If _lightBox2 IsNot Nothing Then
            Me._lightBox2.WindowClose()
         End If
      End Sub

      Protected Sub CreateLightBox(ByVal title As String, ByVal view As LightBox.ILightboxContent)

         If view Is Nothing Then Throw New ArgumentNullException("view")

         ' This variant opens inside the part rather than as a separate modal window, and it
         ' dereferences _part without a check.
         _lightBox = New LightBox.ConfigurationLightBox(_host.AppInfo, view, title, Me, True)

         AddHandler _lightBox.Closed, AddressOf OnLightBoxClosed

         _part.Host.DeactivateBeforeLightBox()
         _lightBox.Open(_part)

      End Sub

      Protected Sub CloseLightBox()
         If _lightBox IsNot Nothing Then
            _lightBox.Close()
            ' Focus returns to the part only when a lightbox existed to close.
            _part.SetKeyboardFocus()
         End If
      End Sub

      ''' <summary>
      ''' With a data update, the part reloads through Update and then redraws with Refresh;
      ''' otherwise only its view is refreshed.
      ''' </summary>
      Protected Sub UpdatePart(ByVal withDataUpdate As Boolean)
         'Refresh part
         If withDataUpdate = True Then
            _part.Update(False, False)
            _part.Refresh()
         Else
            _part.RefreshView()
         End If
      End Sub

      Private Sub OnLightBoxClosed(ByVal sender As Object, ByVal e As LightBoxClosedEventArgs)

         If e.LightBoxResult AndAlso Me._okHandled = False Then
            HandleCloseOnTrue()
         ElseIf e.LightBoxResult = False Then
            HandleCloseOnFalse()
         End If

         _part.Host.ActivateAfterLightBox()

      End Sub

      Protected MustOverride Sub HandleCloseOnTrue()
      Protected MustOverride Sub HandleCloseOnFalse()
      Friend MustOverride Function HasValidationErrors() As Boolean
      Friend MustOverride Function CanUnload() As Boolean
   End Class

End Namespace
