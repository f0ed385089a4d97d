' Shows a message box inside a lightbox, bound to a CustomMessageBoxViewModel. Assigning the view
' model makes it the DataContext, forwards its CloseEvent and CloseIfValidEvent to the lightbox
' close events, and orders the three buttons by the view model's default-button flags. The view
' model must be assigned after construction, because SetButtonOrder reads and changes buttons that
' exist only once InitializeComponent has run.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Text
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox

Namespace [Shared].Controls
    Partial Friend Class CustomMessageBox2
        Implements ILightboxContent

        Public Sub New()
            Me.InitializeComponent()
        End Sub

        Public Property ViewModel As CustomMessageBoxViewModel
            Get
                Return DirectCast(Me.DataContext, CustomMessageBoxViewModel)
            End Get
            Set(value As CustomMessageBoxViewModel)
                ' The getter reads back the DataContext, so it must be assigned before the check
                ' below; assigning Nothing leaves no handlers attached and skips button ordering.
                Me.DataContext = value

                If Me.ViewModel IsNot Nothing Then
                    AddHandler Me.ViewModel.CloseEvent, AddressOf OnClose
                    AddHandler Me.ViewModel.CloseIfValidEvent, AddressOf OnCloseIfValid
                    SetButtonOrder()
                End If
            End Set
        End Property

        ''' <summary>Handles Close event</summary>
        ''' <param name="sender">   The source of the event. </param>
        Private Sub OnClose(sender As Object)
            RaiseEvent CloseLightboxEvent(Me, New EventArgs)
        End Sub

        Private Sub OnCloseIfValid(sender As Object)
            RaiseEvent CloseLightboxIfValidEvent(Me, New EventArgs)
        End Sub

        ''' <param name="sender">   The source of the event. </param>
        ''' <param name="e">      Routed event information. </param>
        Private Sub CopyToClipboard_Click(sender As Object, e As RoutedEventArgs) Handles CopyToClipboard.Click
            Dim sb As New StringBuilder

            ' The copied text is TextBlock1, then each warning's ErrorText, then TextBlock2, each
            ' on its own line.
            sb.AppendLine(Me.TextBlock1.Text)

            If Me.ViewModel.HasWarnings Then
                For Each item As DialogErrorItem In Me.ViewModel.Warnings
                    sb.AppendLine(item.ErrorText)
                Next
            End If

            sb.AppendLine(Me.TextBlock2.Text)
            Clipboard.SetText(sb.ToString)
        End Sub

        ''' <summary>
        ''' Copy from SmartMessageBox; When saved via X, the Closed-event is executed
        ''' </summary>
        ''' <param name="sender">Underlying lightbox control</param>
        ''' <param name="e">EventArgs</param>
        Public Sub LBClosed(ByVal sender As Object, ByVal e As LightBoxClosedEventArgs)
            ' A false LightBoxResult means the box was dismissed without a result. The host is
            ' told to close, then the view model is told it closed.
            If Not e.LightBoxResult Then
                Me.OnClose(Nothing)
                Me.ViewModel.Closed()
            End If
        End Sub

        ''' <summary>
        ''' Set the legacy button order
        ''' </summary>
        Public Sub SetButtonOrder()
            ' FindResource throws if a key is missing. The default button gets the style from the
            ' key ending in Primary, despite the local variable names, and the other two buttons
            ' share the plain style.
            Dim primaryStyle As Style = TryCast(Me.FindResource("SAGE_MessageBoxButtonStyle"), Style)
            Dim nonPrimaryStyle As Style = TryCast(Me.FindResource("SAGE_MessageBoxButtonStylePrimary"), Style)

            ' The default button gets tab index 0 only when its flag is set and it is visible. For
            ' example, if IsDefaultButton2 is set but Button2 is collapsed, the check falls
            ' through. With IsDefaultButton1 unset it reaches Else, giving the order Button1 (0),
            ' Button3 (1), Button2 (2). This is the same order as the Button1 branch.
            If ViewModel.IsDefaultButton2 And Button2.Visibility = Visibility.Visible Then
                Button2.TabIndex = 0
                Button2.Style = nonPrimaryStyle
                Button1.TabIndex = 1
                Button1.Style = primaryStyle
                Button3.TabIndex = 2
                Button3.Style = primaryStyle
            ElseIf ViewModel.IsDefaultButton1 And Button1.Visibility = Visibility.Visible Then
                Button1.TabIndex = 0
                Button1.Style = nonPrimaryStyle
                Button3.TabIndex = 1
                Button3.Style = primaryStyle
                Button2.TabIndex = 2
                Button2.Style = primaryStyle
            Else
                Button1.TabIndex = 0
                Button1.Style = nonPrimaryStyle
                Button3.TabIndex = 1
                Button3.Style = primaryStyle
                Button2.TabIndex = 2
                Button2.Style = primaryStyle
            End If
        End Sub

#Region "Implementation of ILightboxContent"
        ''' <summary>
        ''' Hosted Control
        ''' </summary>
        Public Shadows ReadOnly Property Content As UIElement Implements ILightboxContent.Content
            Get
                ' Returns the control itself, so the lightbox hosts this instance directly.
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' Event, triggered to close the underlying Lightbox
        ''' </summary>
        Public Event CloseLightboxEvent As ILightboxContent.CloseLightboxEventEventHandler Implements ILightboxContent.CloseLightboxEvent

        ''' <summary>
        ''' Event, triggered to check the underlying control and close Lightbox
        ''' </summary>
        Public Event CloseLightboxIfValidEvent As ILightboxContent.CloseLightboxIfValidEventEventHandler Implements ILightboxContent.CloseLightboxIfValidEvent

        ''' <returns>
        ''' always true
        ''' </returns>
        Public Function CanClose() As Boolean Implements ILightboxContent.CanClose
            Return True
        End Function
#End Region
   End Class
End Namespace
