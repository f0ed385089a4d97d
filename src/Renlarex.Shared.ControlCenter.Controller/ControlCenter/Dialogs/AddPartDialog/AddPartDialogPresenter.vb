' Drives the dialog that adds a part to the control center. The constructor builds the model,
' which loads part groups and a filtered parts list from the shared caches, then the view, then
' the command bindings. Add and add-and-close go through AddPart, which checks the selection,
' title validation and a 50-part limit. AddPart then raises AddPartSelected and shows a message
' box for any exception a handler throws. DialogClosed is raised when the hosting lightbox reports
' that it has closed.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports Renlarex.Core.Expressions
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common

Namespace ControlCenter.Dialogs.AddPartDialog
    Public Class AddPartDialogPresenter

        ''' <summary>
        ''' This limit applies to the total number of parts: the presenter starts from the count it
        ''' was given, not from zero.
        ''' </summary>
        Private ReadOnly PartsMaxAllowed As Integer = 50

        Private _host As IHost
        Private _view As AddPartDialogView
        Private _model As AddPartDialogViewModel
        ''' <summary>
        ''' The counter starts at currentPartsCount and is raised only after AddPartSelected returns
        ''' without throwing.
        ''' </summary>
        Private _partsCounter As Integer
        Private _selectedPart As Part
        Private _pagesInfo As HostSettings
        Private _okHandled As Boolean

        ''' <summary>
        ''' Initializes a new instance of the AddPartDialogPresenter class.
        ''' </summary>
        Public Sub New(ByVal host As IHost, ByVal pagesInfo As HostSettings, ByVal currentPartsCount As Integer)
            _host = host
            _pagesInfo = pagesInfo
            _partsCounter = currentPartsCount

            ' The order matters because the view receives the model in InitializeView, and the
            ' command bindings are added to that view.
            Try
                ' If loading part groups fails, the loader has already logged and rethrown the
                ' error; it is logged again here and passed on to the caller.
                InitializeModel()
                InitializeView()
                InitializeCommandBindings()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                Throw
            End Try
        End Sub

        Private Sub InitializeModel()
            _model = New AddPartDialogViewModel(_pagesInfo)
            LoadPartGroups()
            LoadAvailablePartsList()
        End Sub

        Private Sub InitializeView()
            _view = New AddPartDialogView(_host)
            _view.Model = _model
            AddHandler _view.KeyDown, AddressOf OnKeyDown
        End Sub

        Private Sub InitializeCommandBindings()
            ' Without a view there is nothing to bind commands to.
            If _view Is Nothing Then
                Exit Sub
            End If

            _view.CommandBindings.Add(New CommandBinding(AddPartDialogCommands.AddCommand, AddressOf AddCommand_Executed, AddressOf AddCommand_CanExecute))
            ' Add-and-close shares Add's CanExecute handler, which always returns True, so the
            ' 50-part limit is enforced inside AddPart through a message rather than by disabling
            ' the commands.
            _view.CommandBindings.Add(New CommandBinding(AddPartDialogCommands.AddAndCloseCommand, AddressOf AddAndCloseCommand_Executed, AddressOf AddCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(AddPartDialogCommands.CloseCommand, AddressOf CloseCommand_Executed, AddressOf CloseCommand_CanExecute))
        End Sub

        Public Sub AddCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            AddPart()
        End Sub

        Public Sub AddAndCloseCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            ' CloseDialog runs whatever AddPart did, including when it returned early or showed
            ' the limit message.
            AddPart()
            CloseDialog()
        End Sub

        Public Sub AddCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Public Sub CloseCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            CloseDialog()
        End Sub

        Public Sub CloseCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Private Sub OnKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.Key = Key.F1 Then
                ' Setting Handled stops the F1 key from routing any further before the
                ' "MainConfig" help topic is shown.
                e.Handled = True
                _host.ShowHelp("MainConfig")
            End If
        End Sub

        Public Sub Open(ByVal parent As UIElement)
            Dim lightbox As New [Shared].LightBox.ConfigurationLightBox(_host.AppInfo, _view, My.Resources.ControlCenterConfigurationTitle, Nothing, True)
            ' DialogClosed is tied to the lightbox's Closed event, not to CloseDialog.
            AddHandler lightbox.Closed, AddressOf OnLightBoxClosed
            lightbox.Open(parent)
        End Sub

        Private Sub OnLightBoxClosed(ByVal sender As Object, ByVal e As [Shared].LightBox.LightBoxClosedEventArgs)
            NotifyDialogClosed()
        End Sub

        Private Sub LoadPartGroups()
            ControlCenterListsLoader.LoadAvailablePartGroupsList(_host)
        End Sub

        Private Sub LoadAvailablePartsList()
            ' A new collection is created on each call, replacing any list the model held before.
            _model.AvailablePartsList = New ObjectModel.ObservableCollection(Of PartInfoItem)()

            ' The filter always requires IsAvailableForControlCenter to be True; the application
            ' id is lowercased with the invariant culture, so "ABF" and "abf" both add the
            ' UseForWawi condition, and any id other than abf or rewe adds no condition.
            Dim expression As New LogicalAndExpression(New EqualsExpression(New FieldExpression(NameOf(Part.IsAvailableForControlCenter)), New LiteralExpression(True)))
            Select Case _host.AppInfo.ApplicationId.ToLower(Globalization.CultureInfo.InvariantCulture)
                Case "abf"
                    expression.Add(New EqualsExpression(New FieldExpression(NameOf(Part.UseForWawi)), New LiteralExpression(True)))
                Case "rewe"
                    expression.Add(New EqualsExpression(New FieldExpression(NameOf(Part.UseForRewe)), New LiteralExpression(True)))
            End Select
            ControlCenterListsLoader.LoadAvailablePartsList(_host, expression)

            Dim partsCache As NamedMemoryCache(Of Part) = NamedMemoryCache(Of Part).Create("PartsList")

            ' The list is read from the named cache rather than from the loader's own result, so
            ' it shows whatever the cache holds.
            For Each [single] In partsCache.Items

                ' When IsSOOE is True, Cockpit parts are left out of the list.
                If _host.AppInfo.IsSOOE = True AndAlso [single].Type = Enumerations.PartType.Cockpit Then Continue For

                _model.AvailablePartsList.Add(New PartInfoItem([single]))
            Next
        End Sub

        Public Event AddPartSelected As AddPartSelectedHandler
        Public Sub AddPart()
            If _model Is Nothing Then
                TraceLog.Logger.Error("ControlCenterConfigurator - AddPart(): Das Model ist null/Nothing.")
                Return
            End If
            If _model.SelectedPart Is Nothing Then
                TraceLog.Logger.Error("ControlCenterConfigurator - AddPart(): Es wurde kein Part selektiert.")
                Return
            End If

            ' If the title text box reports a validation error, focus moves to it and nothing is
            ' added.
            If _view IsNot Nothing AndAlso CBool(_view.TextBoxPartTitle.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
                _view.TextBoxPartTitle.Focus()
                Return
            End If


            ' Adding is allowed while the counter is below PartsMaxAllowed. Starting at 49, one
            ' more add succeeds and the counter becomes 50; the next add is refused.
            If _partsCounter < PartsMaxAllowed Then
                Try
                    ' Handlers run synchronously inside RaiseEvent, so any exception they throw is
                    ' caught below; with no handler attached, nothing happens and the counter
                    ' still goes up.
                    RaiseEvent AddPartSelected(Me, New AddPartEventArgs() With {
                        .SelectedPart = _model.SelectedPart,
                        .PartTitle = If(_model.SelectedPartInfo.IsTitleChanged, _model.SelectedPartInfo.PartTitle, _model.SelectedPartInfo.OriginalTitle),
                        .SelectedPage = _model.SelectedPage,
                        .IsNewColumn = _model.InsertInNewColumn
                        })

                    _partsCounter = _partsCounter + 1
                Catch ex As Exceptions.ServerException
                    ' Server and client exceptions show their own message, while any other
                    ' exception shows the generic resource text instead.
                    _host.ShowCustomMessageBox(_view, ex.Message, Enumerations.MessageType.Warning, "", "", "", False, True, False, Nothing)
                Catch ex As Exceptions.ClientException
                    _host.ShowCustomMessageBox(_view, ex.Message, Enumerations.MessageType.Warning, "", "", "", False, True, False, Nothing)
                Catch ex As Exception
                    _host.ShowCustomMessageBox(_view, My.Resources.ControlCenterExceptionErrorBase, Enumerations.MessageType.Warning, "", "", "", False, True, False, Nothing)
                End Try
            Else
                ' The limit message passes True in the first flag position, where the error paths
                ' pass False.
                _host.ShowCustomMessageBox(_view, My.Resources.MessageMaxPartsAllowed, Enumerations.MessageType.Information, "", "", "", True, True, False, Nothing)
            End If
        End Sub

        Private Sub CloseDialog()
            If _view IsNot Nothing Then
                'Fenstervorschau löschen
                _view.ClearPartPreview()
                _view.Close()
            End If
        End Sub

        Public Event DialogClosed As DialogClosedHandler
        Private Sub NotifyDialogClosed()
            RaiseEvent DialogClosed(Me, New EventArgs())
        End Sub

        Public Delegate Sub AddPartSelectedHandler(ByVal sender As Object, ByVal e As AddPartEventArgs)
        Public Delegate Sub DialogClosedHandler(ByVal sender As Object, ByVal e As EventArgs)
    End Class

    ''' <summary>
    ''' This class carries the user's selection to AddPartSelected handlers as public fields.
    ''' </summary>
    Public Class AddPartEventArgs
        Inherits EventArgs

        Public SelectedPart As Part
        Public PartTitle As String
        Public SelectedPage As Integer
        Public IsNewColumn As Boolean
    End Class
End Namespace
