' Runs the settings dialog of a browser part. It builds a BrowserPartConfiguratorViewModel from
' the part's BrowserPart metadata, shows a BrowserPartConfiguratorView in a light box, and on OK
' writes the edited values back to the metadata. _metadata is assigned before Initialize is
' called, and InitializeModel stops early when it is Nothing. OK and Cancel are bound as WPF
' commands on the view, and F1 opens the help topic for this dialog.
Imports System.Text
Imports System.Windows
Imports System.Windows.Input

Namespace PartControls.Browser.Dialogs.BrowserPartConfiguration

    Friend Class BrowserPartConfigurator
        Inherits [Shared].ConfiguratorBase

#Region "Fields"

        Private _metadata As Renlarex.Shared.RealTimeData.Common.BrowserPart
        Private _model As BrowserPartConfiguratorViewModel
        Private _view As BrowserPartConfiguratorView

#End Region

#Region "Constructors"

        Public Sub New(ByVal part As IPartControl, ByVal host As IHost)
            MyBase.New(part, host)

            _metadata = DirectCast(part.Metadata, Renlarex.Shared.RealTimeData.Common.BrowserPart)

            Initialize()
        End Sub

#End Region

#Region "Initialization"

        Protected Overrides Sub InitializeModel()
            ' Without metadata _model stays Nothing, which makes InitializeCommandBindings skip
            ' the bindings and makes HandleCloseOnTrue only close the dialog.
            If _metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Exit Sub
            End If

            _model = New BrowserPartConfiguratorViewModel(_host)
            _model.Initialize(_metadata)
        End Sub

        Protected Overrides Sub InitializeView()
            ' Builds the light box caption from the localized prefix and the quoted part title, so
            ' for a part titled News the caption ends in News in single quotes.
            Dim sb As StringBuilder = New StringBuilder

            sb.Append(My.Resources.Resources.SettingsOf)
            sb.Append(" '")
            sb.Append(_part.Metadata.Title)
            sb.Append("'")

            CreateView()
            CreateLightBox(sb.ToString, _view)
        End Sub

        ''' <summary>
        ''' The view binds to _model, so the model has to exist before this runs for the fields to
        ''' show values.
        ''' </summary>
        Private Sub CreateView()
            _view = New BrowserPartConfiguratorView
            _view.DataContext = _model
            AddHandler _view.KeyDown, AddressOf OnKeyDown
        End Sub

        Protected Overrides Sub InitializeCommandBindings()
            ' Or evaluates both sides; if either object is missing, the dialog gets no OK and
            ' Cancel bindings.
            If _view Is Nothing Or _model Is Nothing Then
                Exit Sub
            End If

            ' Ok
            _view.CommandBindings.Add(New CommandBinding([Shared].DialogCommands.OkCommand,
                                        AddressOf OkCommand_Executed,
                                        AddressOf OkCommand_CanExecute))

            ' Cancel
            _view.CommandBindings.Add(New CommandBinding([Shared].DialogCommands.CancelCommand,
                                        AddressOf CancelCommand_Executed,
                                        AddressOf CancelCommand_CanExecute))
        End Sub

#End Region

#Region "CommandBindings Event Handlers"

        Sub OkCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
            HandleCloseOnTrue()
        End Sub

        ''' <summary>
        ''' OK is always enabled; invalid input is caught in HandleCloseOnTrue, which keeps the
        ''' dialog open instead of closing it.
        ''' </summary>
        Sub OkCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Sub CancelCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
            HandleCloseOnFalse()
        End Sub

        Sub CancelCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

#End Region

#Region "Event Handlers"

        Private Sub OnKeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs)
            If e.Key = System.Windows.Input.Key.F1 Then
                e.Handled = True

                _part.Host.ShowHelp("BrowserPartConfig")
            End If
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' The order of steps matters. A missing model only closes the dialog, and validation
        ''' errors leave it open with focus on the faulty box. Only a model with HasChanges is
        ''' copied into the metadata. UpdatePart runs in every other case and gets IsDirty, which
        ''' only the Url and HeadlinesOnly setters raise.
        ''' </summary>
        Protected Overrides Sub HandleCloseOnTrue()
            If _model Is Nothing Then
                TraceLog.Logger.Error("Das Model ist null/Nothing.")

                CloseLightBox()
                Exit Sub
            End If

            If Me.HasValidationErrors() Then
                Exit Sub
            End If

            If _model.HasChanges Then
                If _metadata IsNot Nothing Then
                    _part.Metadata.Title = _model.Title

                    With _metadata
                        .Url = If(_model.Url = "http://", String.Empty, _model.Url)
                        .FollowLinks = _model.FollowLinks
                        .ShowHeadlinesOnly = _model.HeadlinesOnly
                    End With
                End If

                _part.Metadata.HasChanges = _model.HasChanges
            End If

            CloseLightBox()
            UpdatePart(_model.IsDirty)
            _okHandled = True
        End Sub

        Friend Overrides Function HasValidationErrors() As Boolean
            ' Reads the WPF Validation.HasError attached property of each box in turn; the first
            ' box with an error gets focus, and the method reports True.
            If CBool(_view.TextBoxTitle.GetValue(Controls.Validation.HasErrorProperty)) Then
                _view.TextBoxTitle.Focus()
                Return True
            End If

            ' UrlBox is only visible if IsUrlVisible == true
            If _model.IsUrlVisible AndAlso CBool(_view.TextBoxUrl.GetValue(Controls.Validation.HasErrorProperty)) Then
                _view.TextBoxUrl.Focus()
                Return True
            End If

            Return False
        End Function

        Friend Overrides Function CanUnload() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Cancel discards the edits: nothing is copied to the metadata and the part is not
        ''' updated.
        ''' </summary>
        Protected Overrides Sub HandleCloseOnFalse()
            CloseLightBox()
        End Sub

#End Region

    End Class

End Namespace
