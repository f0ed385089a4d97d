' Runs the settings dialog for a list part. The constructor keeps the part's metadata both as a
' Part and as a ListPart, then calls Initialize, which the overrides here serve by building the
' view model, then the view inside a light box, then the command bindings. OK validates the model,
' copies its values onto the ListPart in Save, restarts the part's timer, closes the light box and
' updates the part. Cancel only closes the light box. Reset deletes the stored configuration,
' reloads the metadata and reapplies drilldown parameters from the part's service.
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Dialogs.ListPartConfiguration
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Exceptions
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Logging.ILoggerExtension

Namespace PartControls.List.Dialogs.ListPartConfiguration

    Friend Class ListPartConfigurator
        Inherits ConfiguratorBase

        ''' <summary>
        ''' Same object as _metadata, typed as ListPart so Save can write list-specific settings.
        ''' </summary>
        Private _listPart As ListPart
        Private _metadata As Part

        Private _model As ListPartConfiguratorViewModel
        Private _view As ListPartConfiguratorView

        Public Sub New(part As IPartControl)
            MyBase.New(part, part.Host)

            ' The base call above already dereferences part, so only missing metadata gets a named
            ' argument error here.
            If part.Metadata Is Nothing Then Throw New ArgumentNullException("part.Metadata")

            _metadata = part.Metadata
            ' Throws InvalidCastException if the metadata is not a ListPart.
            _listPart = CType(part.Metadata, ListPart)

            ' Must come after both fields are assigned, because InitializeModel and InitializeView
            ' read _metadata.
            Initialize()
        End Sub

#Region "ConfiguratorBase implementation"
        Protected Overrides Sub InitializeModel()
            _model = New ListPartConfiguratorViewModel(_metadata, _part)
        End Sub

        Protected Overrides Sub InitializeView()
            ' Builds the caption from the SettingsOf resource, a space and the title in single
            ' quotes; a part titled Orders gives the resource text followed by 'Orders'.
            Dim dialogTitle = New Text.StringBuilder
            dialogTitle.Append(My.Resources.SettingsOf)
            dialogTitle.Append(" '")
            dialogTitle.Append(_metadata.Title)
            dialogTitle.Append("'")

            ' The view must exist before the light box is created, since it is passed in as the
            ' light box content.
            CreateView()
            CreateLightBox(dialogTitle.ToString(), _view)
        End Sub

        Private Sub CreateView()
            _view = New ListPartConfiguratorView()
            _view.DataContext = _model
            AddHandler _view.KeyDown, AddressOf OnKeyDown
        End Sub

        Protected Overrides Sub InitializeCommandBindings()
            ' Returns without binding anything unless the model and view already exist, so this
            ' has to run after InitializeModel and InitializeView.
            If _view Is Nothing Or _model Is Nothing Then Return

            _view.CommandBindings.Add(New Windows.Input.CommandBinding(DialogCommands.ResetCommand,
                                                                      AddressOf ResetCommand_Executed,
                                                                      AddressOf ResetCommand_CanExecute))

            _view.CommandBindings.Add(New System.Windows.Input.CommandBinding(DialogCommands.OkCommand,
                                                                          AddressOf OkCommand_Executed,
                                                                          AddressOf OkCommand_CanExecute))
            _view.CommandBindings.Add(New Windows.Input.CommandBinding(DialogCommands.CancelCommand,
                                                                  AddressOf CancelCommand_Executed,
                                                                  AddressOf CancelCommand_CanExecute))
        End Sub

        ''' <summary>
        ''' OK and Cancel are always enabled; invalid input is caught in HandleCloseOnTrue, which
        ''' moves focus to the faulty field instead of disabling the button.
        ''' </summary>
        Public Sub OkCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
            HandleCloseOnTrue()
        End Sub

        Public Sub OkCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Public Sub CancelCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
            HandleCloseOnFalse()
        End Sub

        Public Sub CancelCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        ''' <summary>
        ''' F1 is marked handled so it does not travel further, and the host opens the help topic
        ''' for this dialog.
        ''' </summary>
        Private Sub OnKeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs)
            If e.Key = Windows.Input.Key.F1 Then
                e.Handled = True
                _part.Host.ShowHelp("ListPartConfig")
            End If
        End Sub

        Protected Overrides Sub HandleCloseOnTrue()
            ' On invalid input the dialog stays open; HasValidationErrors has already moved focus
            ' to the faulty field.
            If HasValidationErrors() Then Return

            Try
                Save()
                ' The timer is restarted only after the new settings have been stored on the part.
                _part.ResetTimer()
                ' Flag from the base class, set only when Save and the timer reset both succeeded.
                _okHandled = True
            Catch ex As Exception
                LogError(TraceLog.Logger, ex, "HandleCloseOnTrue")
                _part.Host.ShowCustomMessageBox(_view, My.Resources.ControlCenterExceptionErrorBase, RealTimeData.Common.Enumerations.MessageType.Fehler)
                Return
            End Try

            ' Runs only when Save succeeded. A failure is logged and shown, and the dialog stays
            ' open.
            CloseLightBox()
            ' Passes the negation of NeedsSingleRefresh, so a part flagged NeedsSingleRefresh is
            ' updated with False.
            UpdatePart(Not _metadata.NeedsSingleRefresh)
        End Sub

        Protected Overrides Sub HandleCloseOnFalse()
            CloseLightBox()
        End Sub

        Friend Overrides Function HasValidationErrors() As Boolean
            ' Tries text boxes first and falls back to combo boxes only when no text box with an
            ' error could take focus; either way the result is True.
            If _model.HasErrors Then
                If Not UIHelper.TrySetFocusToElementWithValidationErrors(Of System.Windows.Controls.Primitives.TextBoxBase)(_view) Then
                    UIHelper.TrySetFocusToElementWithValidationErrors(Of System.Windows.Controls.ComboBox)(_view)
                End If
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Unloading is never blocked, even with unsaved edits.
        ''' </summary>
        Friend Overrides Function CanUnload() As Boolean
            Return True
        End Function

        Public Sub Save()
            _listPart.Title = _model.Title
            ' Refresh is an Object in the model, holding formatted text, so it is converted to
            ' Int16 here; SqlTop goes through the same conversion.
            _listPart.Refresh = RealTimeData.Common.Utilities.Conversion.ToInt16(_model.Refresh)
            _listPart.ReadMode = _model.ListPartMode
            _listPart.RecordLimit = _model.RecordLimit
            ' Creates a DataSource when the part has none, so SqlTop can always be stored.
            If _listPart.DataSource Is Nothing Then _listPart.DataSource = New DataSource()
            _listPart.DataSource.SqlTop = RealTimeData.Common.Utilities.Conversion.ToInt16(_model.SqlTop)

            ' HasChanges can only become True here; an unchanged dialog never clears changes the
            ' part already had.
            _listPart.HasChanges = If(_listPart.HasChanges OrElse _model.HasChanges, True, False)
        End Sub

#End Region

        Public Sub ResetCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
            Try
                _part.ShowWaitGraphic()
                ' Deletes the stored configuration, then reloads metadata; the order means the
                ' reload picks up defaults rather than the deleted settings.
                _part.DeleteConfiguration()
                _part.LoadMetadata()

                Dim partService = ServiceManager.Current.GetService(Of BasePartService)(_part.ServiceGuid)
                ' Drilldown comes from the service registered under the part's ServiceGuid; if no
                ' service is found, the reloaded value stays.
                If partService IsNot Nothing Then _part.Metadata.Drilldown = partService.DrilldownParameters
            Catch ex As RealTimeData.Common.Exceptions.ServerException
                LogError(TraceLog.Logger, ex, "ResetCommand_Executed")
                _part.Host.ShowCustomMessageBox(_view, ex.Message, RealTimeData.Common.Enumerations.MessageType.Fehler)
            Catch ex As RealTimeData.Common.Exceptions.ClientException
                LogError(TraceLog.Logger, ex, "ResetCommand_Executed")
                _part.Host.ShowCustomMessageBox(_view, ex.Message, RealTimeData.Common.Enumerations.MessageType.Fehler)
            Catch ex As Exception
                LogError(TraceLog.Logger, ex, "ResetCommand_Executed")
                _part.Host.ShowCustomMessageBox(_view, My.Resources.ControlCenterExceptionErrorBase, RealTimeData.Common.Enumerations.MessageType.Fehler)
            End Try

            ' Unlike OK, the dialog closes and the part is updated with False whether or not the
            ' reset succeeded.
            CloseLightBox()
            UpdatePart(False)
        End Sub

        Public Sub ResetCommand_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

    End Class

End Namespace
