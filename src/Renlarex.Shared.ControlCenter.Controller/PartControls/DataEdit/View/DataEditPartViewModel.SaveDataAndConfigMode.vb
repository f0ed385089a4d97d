' Manages a data-edit view model's save round trip to the server, its error list and its layout
' configuration mode. SaveData runs the before-macro, sends a create or update request, and then
' either reloads the returned record or turns the failure into a concurrency dialog, a warnings
' question or an error list. Configuration mode keeps a layout snapshot in _previousLayoutString
' from ConfigModeStart until ConfigModeEnd. On close or cancel, the normalised snapshot is
' compared with the current dialog layout to decide whether to ask the user anything. The rest of
' the file adds built-in Discard and Save functions to the metadata, creates deferred field
' controls, forwards macro callbacks to the navigation list, and drops references on release.
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Model
Imports Renlarex.Shared.ControlCenter.SDataClient
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports System.Globalization
Imports Renlarex.Core.Diagnostics
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace PartControls.DataEdit.View

    Partial Friend Class DataEditPartViewModel
        Inherits PartViewModelBase
        Implements SDataClient.IDataServiceProvider
        Implements IAppServiceProvider
        Implements IAppLibraryProvider

#Region "1 LoadData"

        ''' <summary>
        ''' Always throws. The message names both callers: the first comes from _loadDataCallerInfo
        ''' and the second is callerInfo, so the user can see which two load paths overlapped.
        ''' </summary>
        Private Sub ThrowRecursiveLoadExeption(callerInfo As String)
            Throw New Renlarex.Shared.RealTimeData.Common.Exceptions.UserFriendlyClientException(String.Format(CultureInfo.CurrentCulture,
                    "Das verschachtelte Laden eines Datensatzes führt zu unerwarteten Ergebnissen und wurde deshalb abgebrochen. 1. Aufruf: {0}, 2. Aufruf: {1}.",
                    _loadDataCallerInfo,
                    callerInfo), Nothing, Presenter.GetSpecificAppContext())
        End Sub

#End Region

#Region "SaveData"

        ''' <summary>
        ''' Speichert die Dialogdaten auf dem Server.
        ''' Im ChildController wird die Speicherung vom Vater vorgenommen.
        ''' </summary>
        ''' <param name="retrySave">Wenn true wurden von FM Macro Warnings gemeldet die beim ReSave ignoriert werden können</param>
        ''' <param name="cancel">Wenn true ist der Speichervorgang abgebrochen worden</param>
        ''' <param name="saveActionDone">Diese Property wird aus dem TableView während des Speicherns gesetzt welche Art von Speichervorgang abgelaufen ist</param>
        Private Sub SaveData(ByRef retrySave As Boolean, ByRef cancel As Boolean, ByRef saveActionDone As SaveActionDoneEnum)
            ' The three ByRef outputs and the not-found flag are reset first, so a caller looping
            ' on retrySave never sees a value left over from the previous attempt.
            retrySave = False
            cancel = False
            saveActionDone = SaveActionDoneEnum.None
            _dataRecordDoesnotExist = False
            ' The BeforeUpdate macro may set cancel. When it does, nothing is sent and
            ' IgnoreWarnings is left as it was.
            ExecuteMacro(Metadata.BeforeUpdate, Metadata.Name & ".BeforeUpdate", cancel)
            If Not cancel Then
                Try
                    WaitIndicatorText = My.Resources.Resources.Save
                    IsVisibleWaitIndicator = True
                    ' This gets the core or throws. An exception here still reaches the Finally
                    ' below, so the wait indicator is hidden again.
                    Dim core As Renlarex.Shared.RealTimeData.Common.IRealTimeDataCore = Presenter.GetCoreWithException()
                    ' Only a view model without a detail parent sends its own request. With a
                    ' parent set, the method just shows and hides the wait indicator and reports
                    ' no save action.
                    If DetailParentViewModel Is Nothing Then
                        Dim result As DataActionResult(Of DataContainer) = Nothing
                        If State = DialogState.Edit Then
                            ' The update is built from the key and version stamp of the loaded
                            ' model, so the server can reject it with PreconditionFailed if the
                            ' record changed in the meantime.
                            Dim myDar As Renlarex.Shared.RealTimeData.Common.DataActionRequest(Of DataContainer) = DataActionRequest.UpdateRequest(Of DataContainer)(Metadata.DataFullName, Model.KeyValue, Model.VersionStamp, Model)
                            ' Marked as a partial payload, so the model is not treated as a
                            ' complete replacement of the record.
                            myDar.HasPartialPayload = True
                            myDar.IgnoreWarnings = IgnoreWarnings
                            result = core.UpdateRecord(myDar, Presenter.GetSpecificAppContext())

                        ElseIf State = DialogState.Create Then
                            ' Creating is refused when the metadata allows editing only of
                            ' existing records or grants no create permission. Because Return
                            ' leaves inside the Try, the Finally still hides the wait indicator,
                            ' but the IgnoreWarnings reset after the Try is skipped.
                            If Metadata.EditOnlyExistingData Or Not Metadata.HasCreatePermission Then
                                FailuresPopupVM.ErrorItems.Clear()
                                Dim messages As New DataActionResultMessages
                                Dim message As New DataActionResultMessage With {.Message = My.Resources.Resources.NewRecordNotAllowed,
                                    .Severity = DataActionResultMessageSeverity.Error}
                                messages.Add(message)
                                ShowServerError(messages)
                                Return
                            End If
                            Dim myDar As Renlarex.Shared.RealTimeData.Common.DataActionRequest(Of DataContainer) = DataActionRequest.CreateRequest(Of DataContainer)(Metadata.DataFullName, Model)
                            myDar.IgnoreWarnings = IgnoreWarnings
                            result = core.CreateRecord(myDar, Presenter.GetSpecificAppContext())
                        End If

                        ' A failed result has two paths: a concurrency conflict (HTTP 412), or
                        ' anything else, which goes through the error and warning list.
                        If result.Success = False Then
                            If result.Status = Net.HttpStatusCode.PreconditionFailed Then
                                ' The user is asked whether to continue despite the conflict.
                                ' Whatever the answer, cancel ends up True below, so the caller
                                ' does not treat the save as done.
                                Dim toOverwrite As Controls.MessageYesNoCancelEnum = _presenter.YesCancelQuestion(My.Resources.Resources.ConcurrencyErrorQuestion, My.Resources.Resources.ConcurrencyErrorYes, True, True)
                                If toOverwrite = Controls.MessageYesNoCancelEnum.Yes Then
                                    If result.Messages IsNot Nothing Then
                                        ' Only the first message with Error severity is examined.
                                        ' It is removed from the list before the rest is shown.
                                        Dim msg = result.Messages.FirstOrDefault(Function(m) DataActionResultMessageHelper.HasSeverityType(m, DataActionResultMessageSeverity.Error))
                                        If msg IsNot Nothing Then
                                            ' A code of "DataRecord_DoesNotExist|" plus the record
                                            ' name means the record was deleted on the server. The
                                            ' code is rewritten and the not-found flag is set, so
                                            ' the dialog is cleared instead of reloaded.
                                            If msg.MessageCode.Equals("DataRecord_DoesNotExist|" & Metadata.DataRecordName) Then
                                                msg.MessageCode = "VALIDATIONFAILED" 'Remove hardcoded server errors
                                                _dataRecordDoesnotExist = True
                                            End If
                                            result.Messages.Remove(msg)
                                        End If
                                    End If
                                    ' For a deleted record, the dirty flag is cleared before
                                    ' NewRecord so discarding the edits raises no prompt. The
                                    ' navigation list is then told to drop the key that is gone.
                                    If _dataRecordDoesnotExist Then
                                        IsDialogDirty = False
                                        'Datensatz wurde vorher vom Msgbox bereits gelöscht und sollte im zweiten Ansatz aus der Maske gelöscht werden
                                        NewRecord()
                                        If NavigationPartControl IsNot Nothing Then
                                            Dim keyFields = PartHelper.GetKeySegments(Metadata, DataFields)
                                            NavigationPartControl.NotifyItemDeleted(keyFields)
                                        End If
                                        ShowServerError(result.Messages)
                                    Else
                                        ' Otherwise the server's current data replaces the local
                                        ' model and is reloaded with any remaining messages. The
                                        ' user's unsaved edits are replaced by that server state.
                                        Model = result.Data
                                        LoadData(result.Messages, "Datensatz speichern")
                                    End If
                                End If
                                cancel = True
                            Else
                                ' The list is cleared before ShowServerError fills it, so the
                                ' counts below reflect only this response.
                                FailuresPopupVM.ErrorItems.Clear()
                                ShowServerError(result.Messages)
                                'At least on Hardwarnings or Softwarnings are available -->
                                Dim HardWarnings As List(Of DialogErrorItem) = FailuresPopupVM.ErrorItems.Where(Function(erritm) erritm.Severity = DataActionResultMessageSeverity.Warning).ToList()
                                Dim SoftWarnings As List(Of DialogErrorItem) = FailuresPopupVM.ErrorItems.Where(Function(erritm) erritm.Severity = DataActionResultMessageSeverity.Info).ToList()
                                ' The question is asked only when every item is a Warning.
                                ' Example: two Warnings and nothing else gives 2 = 2, so the
                                ' question is asked; one Warning plus one Error gives 1 ≠ 2, so no
                                ' question is asked.
                                If HardWarnings.Count > 0 AndAlso FailuresPopupVM.ErrorItems.Count = HardWarnings.Count Then
                                    IsVisibleWaitIndicator = False
                                    OpenFailurePopup = False
                                    ' The indicator is hidden while the question is open and shown
                                    ' again afterwards. The answer becomes retrySave, which tells
                                    ' the caller to send the save again.
                                    retrySave = ShowMessageWithWarnings(My.Resources.Resources.SaveWithWarnings, My.Resources.Resources.Save, My.Resources.Resources.Cancel, True)
                                    IsVisibleWaitIndicator = True
                                End If
                                ' With no Info items, IgnoreWarnings is armed and cancel is
                                ' cleared, so the next attempt is sent with warnings ignored. Any
                                ' Info item cancels the save instead.
                                If SoftWarnings.Count = 0 Then
                                    IgnoreWarnings = True
                                    cancel = False
                                Else
                                    cancel = True
                                End If

                            End If
                        Else
                            ' The state before the save is kept so the Create-versus-Edit decision
                            ' below survives switching State to Edit. The switch happens before
                            ' LoadData, so the reload already runs in edit mode.
                            Dim stateBackup As DialogState = State
                            State = DialogState.Edit
                            Model = result.Data

                            LoadData(result.Messages, "Datensatz speichern")
                            ' The dirty flag is cleared after LoadData, so any change events
                            ' raised while loading do not leave the dialog marked as modified.
                            IsDialogDirty = False

                            ' The save kind is reported through saveActionDone and used to refresh
                            ' the navigation list before the matching after-macro runs. Updates
                            ' and inserts call ExecuteMacro with different argument lists.
                            If stateBackup = DialogState.Edit Then
                                saveActionDone = SaveActionDoneEnum.Update
                                RefreshNavigationAfterSave(saveActionDone)
                                ExecuteMacro(Metadata.AfterUpdate, Metadata.Name & ".AfterUpdate", False)
                            ElseIf stateBackup = DialogState.Create Then
                                saveActionDone = SaveActionDoneEnum.Insert
                                RefreshNavigationAfterSave(saveActionDone)
                                State = DialogState.Edit
                                ExecuteMacro(Metadata.AfterInsert, Metadata.Name & ".AfterInsert", True, False)
                            End If
                        End If
                    End If

                Catch ex As Exception

                    ' The exception is rethrown unchanged. The catch only exists so the Finally
                    ' can hide the wait indicator.
                    Throw

                Finally
                    IsVisibleWaitIndicator = False
                End Try
                'Die Eigenschaft IgnorWarning muss mindestens nach einem Durchlauf des Speichervorganges zurückgesetzt werden
                If Not cancel AndAlso Not retrySave Then
                    ' IgnoreWarnings stays set while a retry is pending or the save was cancelled,
                    ' so the warnings-accepted state carries over to the next attempt. It is
                    ' cleared after any other completed pass.
                    IgnoreWarnings = False
                End If
            End If 'Not Cancel
        End Sub
#End Region

#Region "GetKeyFieldValues"
        ''' <summary>
        ''' Schlüsselwerte des Head-Datensatzes als KeyFieldValues-Liste zurückgeben.
        ''' </summary>
        ''' <remarks>Ist Head-DataEdit im Child-Modus, wird KeyValues des Vaters zurückgegeben.</remarks>
        Private Function GetKeyFieldValueRowList() As List(Of KeyFieldValues)
            ' The key fields of the current record are wrapped in a one-element list, which is the
            ' list shape the callers expect.
            Dim keyValues As KeyFieldValues = PartHelper.GetKeyFieldValues(Metadata, DataFields)
            Dim KeyFieldValueRowList As List(Of KeyFieldValues) = New List(Of KeyFieldValues)
            KeyFieldValueRowList.Add(keyValues)
            Return KeyFieldValueRowList
        End Function

#End Region

#Region "DataFieldHasErrorChanged"
        ''' <summary>
        ''' Whenever a field's error state changes, its old failure entry is removed first. A new
        ''' entry is added only if errors remain, so each field has at most one entry created here.
        ''' </summary>
        Public Overrides Sub DataFieldHasErrorsChanged(subPartName As String, uuid As String, dataField As DataFieldViewModel)
            'buggy behavior - DXValidation maust die Fehler auch bei jeder eintragung löschen die keine  DXValidation implementiert hat (leere pflichtfeldrefs)
            'bisher ist nur der Aufruf bei Änderungen der Fehler implementiert.
            RemoveFailure(subPartName, uuid, dataField.Name)
            If dataField.HasErrors Then 'HasErrors löst nach einem DeleteFailureOnField explizit DXValidation aus
                Dim fieldRefMultiEdit As DataFieldMultiEditViewModel = Nothing
                Dim errTitle As String = ""
                ' The multi-edit container and title are looked up only so the error entry can
                ' show a readable field title. AddOnTop puts the newest field error first.
                ParseFieldRefMultiEdit(subPartName, uuid, dataField.Name, Nothing, fieldRefMultiEdit)
                ParseFieldRefTitle(dataField, fieldRefMultiEdit, errTitle)
                FailuresPopupVM.ErrorItems.AddOnTop(DialogErrorItem.CreateFieldError(subPartName, uuid, dataField.Name, errTitle, dataField.ErrorMessage, DataActionResultMessageSeverity.Error, dataField.ErrorDetails))
                Exit Sub
            End If
        End Sub

#End Region

#Region "NavigationView"

        ''' <summary>
        ''' A one-shot handler. After the navigation view reports that it is ready, the minimum
        ''' list-panel height is re-evaluated once and the handler unsubscribes itself.
        ''' </summary>
        Private Sub NavigationPartControl_ViewInitialized(sender As Object, e As EventArgs)
            OnPropertyChanged("ListPanelMinHeight")
            RemoveHandler NavigationPartControl.ViewInitialized, AddressOf NavigationPartControl_ViewInitialized
        End Sub

        ''' <summary>
        ''' Aktualisiert die Liste in der NavigationView falls vorhanden.
        ''' </summary>
        ''' <param name="resetSelectedItemIfNotFound">Wenn true, wird die Aktualisierung so wie unter LoadData beschrieben ausgeführt.
        ''' Wenn false, wird die Aktualisierung als Abbild des Servers beim Neuladen der Liste übernommen.</param>
        Protected Overrides Sub ShouldRefreshList(resetSelectedItemIfNotFound As Boolean)
            ' Nothing happens when there is no navigation list. The second argument is always
            ' False here.
            If NavigationPartControl IsNot Nothing Then
                NavigationPartControl.NotifyRefreshData(resetSelectedItemIfNotFound, False)
            End If
        End Sub

#End Region

#Region "MacroHandling"

        ''' <summary>
        ''' Navigation macro callbacks are dropped silently when no navigation part is attached.
        ''' </summary>
        Protected Overrides Sub HandleNavigationPartMacroCallback(args As Renlarex.Shared.RealTimeData.Common.MacroInterpreter.MacroCallbackArgs, index As Integer)
            If NavigationPartControl Is Nothing Then Exit Sub
            NavigationPartControl.NavigationPartMacroCallback(args, index)

        End Sub

        Protected Overrides Sub HandleNavigationSelectionMacroCallback(ByVal args As Renlarex.Shared.RealTimeData.Common.MacroInterpreter.MacroCallbackArgs, ByVal macroFieldname As String)

            ' Selection callbacks can also be suppressed through
            ' IgnoreNavigationSelectionMacroCallbacks, for example while the selection is being
            ' changed programmatically.
            If IgnoreNavigationSelectionMacroCallbacks Then Exit Sub
            If NavigationPartControl Is Nothing Then Exit Sub
            NavigationPartControl.NavigationSelectionMacroCallback(args, macroFieldname)

        End Sub

        ''' <summary>
        ''' Macros that jump to a data edit are rejected here with a user-facing error naming the
        ''' prefix and the macro, because this view model is itself the data edit.
        ''' </summary>
        Protected Overrides Sub HandleFieldReferenceSkipToDataEditMacroCallback(args As Renlarex.Shared.RealTimeData.Common.MacroInterpreter.MacroCallbackArgs, macroFieldname As String)
            Throw New Renlarex.Shared.RealTimeData.Common.Exceptions.UserFriendlyClientException(String.Format(CultureInfo.CurrentCulture, "Der Präfix {0} darf nicht im DataEdit selbst verwendet werden. Makro '{1}'.", "$Data", args.MacroTitle), Nothing, Presenter.GetSpecificAppContext())
        End Sub

        ''' <summary>
        ''' The same rejection applies to function-based jumps to a data edit.
        ''' </summary>
        Protected Overrides Sub HandleFunctionSkipToDataEditMacroCallback(args As Renlarex.Shared.RealTimeData.Common.MacroInterpreter.MacroCallbackArgs, macroFieldname As String)
            Throw New Renlarex.Shared.RealTimeData.Common.Exceptions.UserFriendlyClientException(String.Format(CultureInfo.CurrentCulture, "Der Präfix {0} darf nicht im DataEdit selbst verwendet werden. Makro '{1}'.", "$Data", args.MacroTitle), Nothing, Presenter.GetSpecificAppContext())
        End Sub

#End Region

#Region "DataEditMetaDataDesigner"
        ''' <summary>
        ''' These wrappers only raise events. The view does the layout work in its handlers, and for
        ''' the ByRef xml overload the handlers fill in the string.
        ''' </summary>
        Public Sub RaiseConfigModeEnd()
            RaiseEvent ConfigModeEndEvent()
        End Sub

        Public Sub LayoutStringFromDialog(ByRef xml As String)
            RaiseEvent LayoutStringFromDialogEvent(xml)
        End Sub

        Public Sub LayoutConfigFromDialog()
            RaiseEvent LayoutConfigFromDialogEvent()
        End Sub

        Private Sub LayoutStringToDialog(xml As String)
            RaiseEvent LayoutStringToDialogEvent(xml)
        End Sub

        Public Sub LayoutStringToDialogAnimated(xml As String)
            RaiseEvent LayoutStringToDialogAnimatedEvent(xml)
        End Sub

        ''' <summary>
        ''' Before the flag changes, the current layout is captured into _previousLayoutString as
        ''' the snapshot that cancel restores and close compares against.
        ''' </summary>
        Public Sub ConfigModeStart()
            ShowWaitCursor()
            LayoutStringFromDialog(_previousLayoutString)

            IsConfigMode = True
            HideWaitCursor()
            RaiseEvent ConfigModeStartEvent()
        End Sub

        ''' <summary>
        ''' The snapshot is emptied and both configuration flags are cleared. This is also where the
        ''' wait cursor shown during a discard is hidden.
        ''' </summary>
        Public Sub ConfigModeEnd()
            _previousLayoutString = ""
            IsConfigMode = False
            IsConfigProfiMode = False
            HideWaitCursor()

        End Sub

        ''' <summary>
        ''' Speichert die Konfiguration der Layout-Gruppen. Konfigurationsmodus wird beendet.
        ''' </summary>
        Public Sub ConfigModeSave()

            ' The view is asked to take over the layout configuration first. Then the end event is
            ' raised and the local state is reset.
            LayoutConfigFromDialog()

            RaiseEvent ConfigModeEndEvent()
            ConfigModeEnd()
        End Sub

        ''' <summary>
        ''' Schließt den Konfigurationsmodus und fragt, ob die Konfiguration der Layout-Gruppen gespeichert werden soll.
        ''' </summary>
        Public Sub ConfigModeClose(ByRef cancel As Boolean)
            CloseOrCancelConfigMode(False, cancel)
        End Sub

        ''' <summary>
        ''' Stellt die vorherige Konfiguration der Layout-Gruppen wieder ein und beendet den Konfigmodus.
        ''' </summary>
        Public Sub ConfigModeCancel(ByRef cancel As Boolean)
            CloseOrCancelConfigMode(True, cancel)
        End Sub

        ''' <summary>
        ''' Both the snapshot and the current layout are normalised before comparing. If they are
        ''' equal, only ConfigModeEndEvent is raised and the user is not asked anything.
        ''' </summary>
        Private Sub CloseOrCancelConfigMode(isCancel As Boolean, ByRef cancel As Boolean)
            cancel = False
            Dim xml As String = ""
            ' The current layout is read through the same event as in ConfigModeStart, so both
            ' strings come from the same serialisation.
            LayoutStringFromDialog(xml)
            If ConfigXmlForCompare(_previousLayoutString) <> ConfigXmlForCompare(xml) Then
                Dim doSaveChangedLayout As Boolean
                Dim doDiscardChangedLayout As Boolean
                Dim closeQuestionResult As Controls.MessageYesNoCancelEnum
                'Cancel: "Konfigurationsänderungen verwerfen - OK?"
                'Close: "Konfigurationsänderungen: Speichern? (auch per Enter)"
                If isCancel Then
                    ' Cancel offers only Yes or Cancel, where Yes means discard. Close offers Yes
                    ' to save, No to discard, and Cancel.
                    closeQuestionResult = Presenter.YesCancelQuestion(My.Resources.Resources.CancelConfigurationChangesQuestion, My.Resources.Resources.Discard, True, True)
                    doDiscardChangedLayout = (closeQuestionResult = Controls.MessageYesNoCancelEnum.Yes)
                Else
                    closeQuestionResult = Presenter.YesNoCancelQuestion(My.Resources.Resources.CloseConfigurationChangesQuestion, My.Resources.Resources.Save, My.Resources.Resources.NotSave, True, True)
                    doSaveChangedLayout = (closeQuestionResult = Controls.MessageYesNoCancelEnum.Yes)
                    doDiscardChangedLayout = (closeQuestionResult = Controls.MessageYesNoCancelEnum.No)
                End If

                ' Cancel leaves configuration mode open and reports this to the caller through the
                ' ByRef cancel.
                If closeQuestionResult = Controls.MessageYesNoCancelEnum.Cancel Then
                    cancel = True
                Else
                    If doSaveChangedLayout Then
                        ConfigModeSave()
                    End If
                    If doDiscardChangedLayout Then

                        ' Discarding writes the snapshot back into the dialog and then raises the
                        ' end event. The wait cursor shown here is hidden in ConfigModeEnd.
                        ShowWaitCursor()
                        LayoutStringToDialog(_previousLayoutString)
                        RaiseEvent ConfigModeEndEvent()
                    End If
                End If
            Else
                RaiseEvent ConfigModeEndEvent()
            End If
        End Sub


        ''' <summary>
        ''' Xml für die Änderungserkennung bei Verwerfen im Konfigurationsmodus
        ''' Attribute, die ohne Macro oder visuelle Aktion im Designer ändert werden können, werden entfert
        ''' </summary>
        Private Function ConfigXmlForCompare(xml As String) As String
            ' Each block below deletes whole lines that start with an exact indentation and
            ' property name, up to and including the newline. For example, "A" NL "    <property
            ' name=""AllowCustomization"" value=""True"" />" NL "B" becomes "A" NL "B". The same
            ' line with a different indentation is kept.
            Dim i As Integer
            Dim p As Integer
            'Entfernen wenn bearbeitbar und nicht im Standard auf Standardgröße vergrößert wird 
            ' <property name="RestoreLayoutOptions.FloatPanelsRestoreOffset" type="System.Drawing.Size" value="299, -9" />

            i = xml.IndexOf("    <property name=""RestoreLayoutOptions.FloatPanelsRestoreOffset""", StringComparison.Ordinal)
            ' For this property and AllowCustomization, only the first occurrence is removed. The
            ' later properties are removed in loops until none is left.
            If i > -1 Then
                p = xml.Substring(i).IndexOf(Environment.NewLine, StringComparison.Ordinal)
                If p > -1 Then
                    xml = xml.Substring(0, i) & xml.Substring(i + p + Environment.NewLine.Length)
                End If
            End If

            i = xml.IndexOf("    <property name=""AllowCustomization""", StringComparison.Ordinal)
            If i > -1 Then
                p = xml.Substring(i).IndexOf(Environment.NewLine, StringComparison.Ordinal)
                If p > -1 Then
                    xml = xml.Substring(0, i) & xml.Substring(i + p + Environment.NewLine.Length)
                End If
            End If

            ' Visibility, CustomizationCaption, ParentName, SerializableSelectedTabPageIndex,
            ' ShowCaption and Margin are matched with eight spaces of indentation, one level
            ' deeper than the two properties above.
            i = xml.IndexOf("        <property name=""Visibility""", StringComparison.Ordinal)
            Do While i > -1
                p = xml.Substring(i).IndexOf(Environment.NewLine, StringComparison.Ordinal)
                If p > -1 Then
                    xml = xml.Substring(0, i) & xml.Substring(i + p + Environment.NewLine.Length)
                End If
                i = xml.IndexOf("        <property name=""Visibility""", StringComparison.Ordinal)
            Loop

            i = xml.IndexOf("        <property name=""CustomizationCaption""", StringComparison.Ordinal)
            Do While i > -1
                p = xml.Substring(i).IndexOf(Environment.NewLine, StringComparison.Ordinal)
                If p > -1 Then
                    xml = xml.Substring(0, i) & xml.Substring(i + p + Environment.NewLine.Length)
                End If
                i = xml.IndexOf("        <property name=""CustomizationCaption""", StringComparison.Ordinal)
            Loop


            i = xml.IndexOf("        <property name=""ParentName""", StringComparison.Ordinal)
            Do While i > -1
                p = xml.Substring(i).IndexOf(Environment.NewLine, StringComparison.Ordinal)
                If p > -1 Then
                    xml = xml.Substring(0, i) & xml.Substring(i + p + Environment.NewLine.Length)
                End If
                i = xml.IndexOf("        <property name=""ParentName""", StringComparison.Ordinal)
            Loop

            ' The selected tab index changes just by clicking a tab. Removing it keeps a plain tab
            ' switch from counting as a layout change.
            i = xml.IndexOf("        <property name=""SerializableSelectedTabPageIndex""", StringComparison.Ordinal)
            Do While i > -1
                p = xml.Substring(i).IndexOf(Environment.NewLine, StringComparison.Ordinal)
                If p > -1 Then
                    xml = xml.Substring(0, i) & xml.Substring(i + p + Environment.NewLine.Length)
                End If
                i = xml.IndexOf("        <property name=""SerializableSelectedTabPageIndex""", StringComparison.Ordinal)
            Loop

            i = xml.IndexOf("        <property name=""ShowCaption""", StringComparison.Ordinal)
            Do While i > -1
                p = xml.Substring(i).IndexOf(Environment.NewLine, StringComparison.Ordinal)
                If p > -1 Then
                    xml = xml.Substring(0, i) & xml.Substring(i + p + Environment.NewLine.Length)
                End If
                i = xml.IndexOf("        <property name=""ShowCaption""", StringComparison.Ordinal)
            Loop

            i = xml.IndexOf("        <property name=""Margin""", StringComparison.Ordinal)
            Do While i > -1
                p = xml.Substring(i).IndexOf(Environment.NewLine, StringComparison.Ordinal)
                If p > -1 Then
                    xml = xml.Substring(0, i) & xml.Substring(i + p + Environment.NewLine.Length)
                End If
                i = xml.IndexOf("        <property name=""Margin""", StringComparison.Ordinal)
            Loop

            '    <LayoutItem Margin="5,0,1,1" FloatSizeOnRuntime="1011, 25">
            Return xml
        End Function


#End Region

#Region "IInitializePartAsync"


        ''' <summary>
        ''' The fields are flattened across all pages. The query runs again on every enumeration, so
        ''' it always reflects the current Pages.
        ''' </summary>
        Private ReadOnly Property Fields As IEnumerable(Of DataEditField)
            Get
                Return Pages.SelectMany(Function(page) page.Fields)
            End Get
        End Property

        ''' <summary>
        ''' Runs after rendering. It creates the field controls that were deferred and logs the
        ''' elapsed time, passing thresholds of one second and 200 milliseconds to the logger.
        ''' </summary>
        Public Sub PostInitializeAfterRenderingFinished()
            Dim loopStartTime As Long = HighResolutionTimer.Now

            'b) Controls Late  
            For Each field In Fields
                field.DeffredDataFieldControlCreationIfRequired()
            Next

            TraceLog.Logger.LogTime("DataEditPartViewModel_RenderingFinished", loopStartTime, "Execute deffred data field controls creations", _presenter.TryGetAppInfoCorrelationId, TimeSpan.FromSeconds(1), TimeSpan.FromMilliseconds(200))

        End Sub

        ''' <summary>
        ''' Forces creation of any field control that does not exist yet, whether or not its
        ''' creation was deferred.
        ''' </summary>
        Public Sub EnsureAllFieldControlsAreCreated()
            For Each field In Fields
                field.CreateDataFieldControlIfNotCreated()
            Next
        End Sub
#End Region


#Region "UpdateSourceFromView"
        Public Sub RaiseUpdateSourceFromView()
            RaiseEvent UpdateSourceFromView(Me)
        End Sub
#End Region

#Region "HardCodedStammdatenFunctions"
        Friend Sub CreateStammdatenFunctions()
            Dim function1 As [Function] = Nothing
            Dim functioncall As FunctionCall = Nothing
            ' The built-in buttons are added only for master-data edits or dependent children.
            ' Every other mode leaves the function set unchanged.
            If Not IsDataEditStammdaten AndAlso Not OpenMode = DialogOpenMode.DependentChild Then Exit Sub
            Dim functionSetKeyValue As String
            ' The key is taken before a missing FunctionSet is created. Without an existing set
            ' key, the metadata's own key is used.
            If _presenter.MyMetadata.FunctionSet Is Nothing OrElse String.IsNullOrEmpty(_presenter.MyMetadata.FunctionSet.KeyValue) Then
                functionSetKeyValue = _presenter.MyMetadata.KeyValue
            Else
                functionSetKeyValue = _presenter.MyMetadata.FunctionSet.KeyValue
            End If
            If _presenter.MyMetadata.FunctionSet Is Nothing Then _presenter.MyMetadata.FunctionSet = New FunctionSet
            If _presenter.MyMetadata.FunctionSet.Functions Is Nothing Then _presenter.MyMetadata.FunctionSet.Functions = New Functions

            ' Each function is added only if no function with that name exists yet, so repeated
            ' calls do not add duplicates.
            If _presenter.MyMetadata.FunctionSet.Functions.TryGetItem("Cancel_HardCoded") Is Nothing Then
                ' Discard is active only while the record is dirty. Its call is of type NewDataSet
                ' with parameter "True", which discards the edits by starting a new record.
                function1 = New [Function] With {
                    .Name = "Cancel_HardCoded",
                    .PartnerId = "Sage",
                    .PackageId = "System",
                    .KeyValue = .Name,
                    .FunctionSetKeyValue = functionSetKeyValue,
                    .Title = My.Resources.Resources.Discard, ' "Verwerfen",
                    .TitleShort = .Title,
                    .ActiveDefinedByField = "[_IsDirty]=True",
                    .Parent = "",
                    .OrderPosition = 1S,
                    .ButtonPosition = 1,
                    .Icon = "",
                    .BeginGroup = False,
                    .IsPrimaryButton = True,
                    .Type = FunctionBehavior.Normal,
                    .UseForRewe = True,
                    .UseForWawi = True
                }
                functioncall = New FunctionCall With {
                    .Id = "DatensatzNeu",
                    .PartnerId = "Sage",
                    .PackageId = "System"
                }
                functioncall.KeyValue = Renlarex.Shared.RealTimeData.Common.Utilities.Formatting.BuildMetadataSolutionKey(functioncall.Id, functioncall.PartnerId, functioncall.PackageId)
                functioncall.Type = FunctionCallType.NewDataSet
                function1.FunctionCall = functioncall
                function1.FunctionCallParameter1 = "True"
                _presenter.MyMetadata.FunctionSet.Functions.Add(function1)
            End If
            If _presenter.MyMetadata.FunctionSet.Functions.TryGetItem("Save_HardCoded") Is Nothing Then
                function1 = New [Function] With {
                    .Name = "Save_HardCoded",
                    .PartnerId = "Sage",
                    .PackageId = "System",
                    .KeyValue = .Name,
                    .FunctionSetKeyValue = functionSetKeyValue,
                    .Title = If(OpenMode = DialogOpenMode.Standalone,
                                My.Resources.Resources.Save, ' Speichern
                                My.Resources.Resources.Ok),
                    .TitleShort = .Title
                    }
                ' In a dependent child, Save stays active even when the dialog is not dirty.
                If Not OpenMode = DialogOpenMode.DependentChild Then function1.ActiveDefinedByField = "([_IsDirty]=True)"
                function1.ExecuteMacro = New Macros
                ' The button runs a SaveDataRecord macro through an ExecuteMacro call. Button
                ' positions 1 and 2 place Discard before Save.
                function1.ExecuteMacro.Add(New Macro(MacroCommand.SaveDataRecord))
                function1.Parent = ""
                function1.OrderPosition = 1S
                function1.ButtonPosition = 2
                function1.Icon = ""
                function1.BeginGroup = False
                function1.IsPrimaryButton = True
                function1.Type = FunctionBehavior.Normal
                function1.UseForRewe = True
                function1.UseForWawi = True
                functioncall = New FunctionCall With {
                    .Id = "MakroStarten",
                    .PartnerId = "Sage",
                    .PackageId = "System"
                }
                functioncall.KeyValue = Renlarex.Shared.RealTimeData.Common.Utilities.Formatting.BuildMetadataSolutionKey(functioncall.Id, functioncall.PartnerId, functioncall.PackageId)
                functioncall.Type = FunctionCallType.ExecuteMacro
                function1.FunctionCall = functioncall
                _presenter.MyMetadata.FunctionSet.Functions.Add(function1)
            End If
        End Sub

#End Region


        Public Sub MessageboxShowDebugRemove(message As String)
            System.Windows.MessageBox.Show(message)
        End Sub

        ''' <summary>
        ''' Tut alles, was "release" tun sollte.
        ''' </summary>
        Public Overrides Sub release()
            'Lifetimes
            If NavigationPartControl IsNot Nothing Then
                ' The one-shot handler is removed here as well, in case the view never raised
                ' ViewInitialized.
                RemoveHandler NavigationPartControl.ViewInitialized, AddressOf NavigationPartControl_ViewInitialized
                NavigationPartControl = Nothing
            End If

            _subParts = Nothing
            _subPartsReadOnlyCollection = Nothing
            DetailParentViewModel = Nothing

            'start quick:GC,incomming NPE
            Pages = Nothing
            _presenter = Nothing
            ' The timer is stopped before its reference is dropped, so it cannot fire again on
            ' this instance.
            If _failurePopupTimer IsNot Nothing Then
                _failurePopupTimer.Stop()
                _failurePopupTimer = Nothing
            End If
            'end quick:GC
            MyBase.release()
        End Sub

    End Class

End Namespace
