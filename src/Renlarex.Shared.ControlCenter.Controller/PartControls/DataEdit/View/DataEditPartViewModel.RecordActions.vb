' Handles the record-level actions of a data edit view model: loading a blank template, saving,
' discarding, deleting, copying, closing and building dynamic menu parameters. SaveRecord is the
' central decision point. It either asks the user or skips the question, then routes to DoSave, or
' to DiscardChanges, which runs the cancel macro and then resets or reloads depending on OpenMode
' and State. DoSave validates, builds the model and retries SaveData. IsDialogDirty and
' IsDialogTemporarySaved decide whether there is anything to save, and the Presenter busy counter
' is raised and lowered around each question. Warnings shown with confirmation prompts come from
' the main failures popup or from a separate collection opened by StartSeparateWarningCollection
' and closed by EndSeparateWarningCollection.
Imports DevExpress.Mvvm
Imports Renlarex.Core.Data.DataContainer
Imports Renlarex.Shared.Wpf.Metadata
Imports Renlarex.Shared.Wpf.View
Imports Renlarex.Core.Attributes
Imports System.Threading.Tasks
Imports System.Linq.Expressions
Imports System.Threading
Imports System.Windows.Threading
Imports Renlarex.Core.Data
Imports Renlarex.Core.ConfigInfo
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Core.WCF.Interface
Imports Renlarex.Shared.Core
Imports Renlarex.Core.Diagnostic.TraceLogging
Imports Renlarex.Core.SystemTypes
Imports Renlarex.Core.SystemInterfaces
Imports Renlarex.Core
Imports Renlarex.Core.Tools
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Export
Imports Renlarex.Shared.ControlCenter.Controller.Request
Namespace PartControls.DataEdit.View
Partial Friend Class DataEditPartViewModel
    Inherits PartViewModelBase
    Implements IDataServiceProvider,
               IAppServiceProvider,
               IAppLibraryProvider


#Region "Variables"


    ''' <summary>
    ''' With a separate collection active, its items are shown as they are. Otherwise only the
    ''' warnings of the main popup are copied into a new list, and the main list is left unchanged.
    ''' Returns True only for Yes; No and Cancel both give False.
    ''' </summary>
    Friend Function ShowMessageWithWarnings(messageText As String, yesText As String, noText As String, Optional withDarkening As Boolean = True) As Boolean
        ' FailuresPopup2VM is not Nothing only between StartSeparateWarningCollection and
        ' EndSeparateWarningCollection, as DeleteRecord does around its BeforeDelete macro.
        Dim errorItems As [Shared].DialogErrorItems
        If FailuresPopup2VM IsNot Nothing Then
            errorItems = FailuresPopup2VM.ErrorItems
        Else
            ' Only Warning-severity items are taken, so errors or other severities in the main
            ' popup never appear in this question.
            Dim warnings = From item In FailuresPopupVM.ErrorItems Where item.Severity = DataActionResultMessageSeverity.Warning
            errorItems = New [Shared].DialogErrorItems
            For Each warning In warnings
                errorItems.Add(warning)
            Next
        End If
        Return Presenter.YesCancelQuestionWithWarnings(messageText, errorItems,
                                                       yesText, noText, withDarkening) = [Shared].Controls.MessageYesNoCancelEnum.Yes
    End Function

#End Region ' Variables


#Region "Load"

    ''' <summary>
    ''' Blocks the caller until BeginDataCreate finishes, and passes CancellationToken.None, so this
    ''' form cannot be cancelled. The async form passes False instead of True as the first argument
    ''' and hands the task back to the caller unwaited.
    ''' </summary>
    Public Sub LoadRecordTemplate()
        BeginDataCreate(True, CancellationToken.None).GetResultAndUnwrapException()
    End Sub

    Public Function LoadRecordTemplateAsync(cancellationToken As CancellationToken) As Task
        Return BeginDataCreate(False, cancellationToken)
    End Function

#End Region ' Load


#Region "Discard"

    ''' <summary>
    ''' Returns whether the discard went ahead. With showQuestion False the user is not asked, which
    ''' SaveRecord relies on after it has already asked its own question.
    ''' </summary>
    Private Function DiscardChanges(ByVal showQuestion As Boolean) As Boolean

        Dim discardResult As Boolean = True
        Dim keyValue As NamedParameters = Nothing
        Select Case OpenMode
            Case DialogOpenMode.Standalone
                ' Only the IsDataEditStammdaten case does any work in Standalone mode; for other
                ' standalone parts discardResult stays True and nothing is reset.
                If IsDataEditStammdaten Then
                    Dim doDiscard As Boolean = True
                    If showQuestion Then
                        doDiscard = DiscardChangesQuestion()
                    End If

                    discardResult = doDiscard

                    If doDiscard Then

                        'Saving Key information for NavigationPartControl
                        If NavigationPartControl IsNot Nothing Then
                            ' The key is read here, before the macro and the field updates below,
                            ' so the navigation part is told about the record as it was shown when
                            ' the discard was chosen.
                            keyValue = PartHelper.GetKeySegments(Metadata, DataFields)
                        End If

                        ' When the record is flagged as no longer existing, the cancel macro is
                        ' skipped, the form is moved to a new record, and the navigation part is
                        ' told the item was deleted; the flag is then cleared so the next discard
                        ' takes the normal path.
                        If Not _dataRecordDoesnotExist Then
                            ExecuteMacro(Metadata.AfterCancel, Metadata.Name & ".AfterCancel")
                            ' The argument is True only while creating, so the fields know whether
                            ' the values being kept or dropped belong to a new record.
                            DataFields.OnSaveOrDiscard(State = DialogState.Create)

                            If NavigationPartControl IsNot Nothing Then
                                NavigationPartControl.NotifyDiscardSelectedItem(keyValue)
                            End If

                            ' A discarded new record is replaced by a fresh one after clearing the
                            ' dirty flag, while a discarded edit is reloaded from the detail part;
                            ' other states only run the macro.
                            Select Case State
                                Case DialogState.Create
                                    IsDialogDirty = False
                                    NewRecord()
                                Case DialogState.Edit
                                    _presenter.UpdateDetailPart()
                            End Select
                        Else
                            IsDialogDirty = False
                            NewRecord()
                            If NavigationPartControl IsNot Nothing Then
                                If keyValue IsNot Nothing Then
                                    NavigationPartControl.NotifyItemDeleted(keyValue)
                                End If
                            End If
                            _dataRecordDoesnotExist = False
                        End If

                    End If


                Else

                    If OpenMode = DialogOpenMode.DependentChild Then
                        Dim doDiscard As Boolean = True
                        If showQuestion Then
                            doDiscard = DiscardChangesQuestion()
                        End If
                        discardResult = doDiscard
                        If doDiscard Then
                            ExecuteMacro(Metadata.AfterCancel, Metadata.Name & ".AfterCancel")

                            DataFields.OnSaveOrDiscard(False)
                            Select Case State
                                Case DialogState.Create
                                    IsDialogDirty = False
                                    NewRecord()
                                Case DialogState.Edit
                                    _presenter.UpdateDetailPart()
                            End Select

                        End If
                    End If
                End If

            ' A dependent child restores the main view's stored model and dirty flag through
            ' AbortAction and then closes the light box; nothing is saved here.
            Case DialogOpenMode.DependentChild
                ' Load Main View
                Dim doDiscard As Boolean = True
                If showQuestion Then
                    doDiscard = DiscardChangesQuestion()
                End If
                If doDiscard Then
                    AbortAction(True)
                    _presenter.LightBox.Close()
                End If
            Case DialogOpenMode.IndependentChild
                'Nothing is needed at the moment

        End Select

        Return discardResult

    End Function

#End Region ' Discard

#Region "Copy"
    ''' <summary>
    ''' Creates a fresh failures popup view model so that warnings raised during one operation are
    ''' kept apart from the main popup, and ShowMessageWithWarnings shows all of them.
    ''' </summary>
    Public Sub StartSeparateWarningCollection()
        FailuresPopup2VM = New [Shared].Controls.FailuresPopupViewModel
    End Sub

    ''' <summary>
    ''' Setting this back to Nothing makes ShowMessageWithWarnings fall back to the warnings of the
    ''' main popup.
    ''' </summary>
    Public Sub EndSeparateWarningCollection()
        FailuresPopup2VM = Nothing
    End Sub

#Region "Delete"
    ''' <summary>
    ''' The BeforeDelete macro can set cancel through its ByRef argument. The result is True when
    ''' the macro cancelled or DeleteData failed, and False when the record was deleted, the user
    ''' chose Cancel, or an exception was shown.
    ''' </summary>
    Private Function DeleteRecord() As Boolean
        Try
            StartSeparateWarningCollection()
            Dim cancel As Boolean
            ExecuteMacro(Metadata.BeforeDelete, Metadata.Name & ".BeforeDelete", cancel)
            If Not cancel Then
                ' The warnings collected while the BeforeDelete macro ran are shown with the
                ' delete question, without darkening the background.
                If ShowMessageWithWarnings(My.Resources.Resources.DeleteRecord, My.Resources.Resources.Delete, My.Resources.Resources.Cancel, False) Then
                    ' The separate collection is closed before DeleteData runs. The Finally block
                    ' closes it again on every path, which only sets the same field to Nothing a
                    ' second time.
                    EndSeparateWarningCollection()
                    Dim deleteResult = DeleteData()
                    cancel = Not deleteResult
                End If
            End If
            Return cancel
        Catch ex As Exception
            ShowException(ex)
        Finally
            EndSeparateWarningCollection()
        End Try
        Return False
    End Function

#End Region ' Delete


#Region "Copy Record"
    ''' <summary>
    ''' Pending changes are first offered for saving without a Windows notification. The copy dialog
    ''' opens only when that succeeds and the record is being edited; in Create state, or when the
    ''' save is declined or fails, the result is False.
    ''' </summary>
    Private Function CopyRecord() As Boolean
        Try
            If SaveRecord(True, True) Then
                If State = DialogState.Edit Then
                    Dim copyDialogView As New Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.DataRecordCopyDialog.DataRecordCopyView(Metadata, _presenter, Model, DataFields)

                    ' The three handlers connect the dialog's message context, copy action and
                    ' close notification back to this view model before it is shown.
                    ' _isCopyDialogOpen is set only after ShowCopyDialog returns.
                    AddHandler copyDialogView.ViewModel.ResolveMessageContextEvent, AddressOf OnResolveMessageContextEvent
                    AddHandler copyDialogView.ViewModel.DoCopyEvent, AddressOf OnDoCopyEvent
                    AddHandler copyDialogView.ViewModel.CopyDialogClosedEvent, AddressOf OnCopyDialogClosed

                    copyDialogView.ShowCopyDialog()
                    _isCopyDialogOpen = True
                    Return True
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            ShowException(ex)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Copies field values from an existing record, given by up to three key values, into the
    ''' record being created. This happens without a dialog because IsSilentExecution is True, and
    ''' only while State is Create; in any other state it returns False.
    ''' </summary>
    Private Function CopyDataFromTemplateRecord(copyFromKeyValue1 As String, copyFromKeyValue2 As String,
                                                copyFromKeyValue3 As String) As Boolean
        Try
            If State = DialogState.Create Then
                Dim copyVM As New Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.DataRecordCopyDialog.DataRecordCopyViewModel(Metadata, Presenter, Model, DataFields)
                copyVM.IsSilentExecution = True

                copyVM.CopyKey1From = copyFromKeyValue1
                copyVM.CopyKey2From = copyFromKeyValue2
                copyVM.CopyKey3From = copyFromKeyValue3


                ' Only DoCopyEvent is wired here, since the silent view model shows no dialog that
                ' could raise close or message context events.
                AddHandler copyVM.DoCopyEvent, AddressOf OnDoCopyEvent

                copyVM.CopyDataFromTemplateRecord()

                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ShowException(ex)
        End Try
        Return False
    End Function

#End Region ' Copy Record

#End Region ' Copy


#Region "Save"

    ''' <summary>
    ''' After a successful save the form is loaded again with a blank template. When DoSave reports
    ''' an error, the entered data stays in place.
    ''' </summary>
    Private Sub OnSave(parameters As Object)

        If DoSave(False) Then
            LoadRecordTemplate()
        End If
    End Sub

    Private Sub OnSaveAndClose(parameters As Object)
        If DoSave(False) Then
            _presenter.CloseDialog()
        End If
    End Sub

    ''' <summary>
    ''' Returns True when no error occurred, which includes the case where nothing was dirty.
    ''' saveActionDone tells the caller what SaveData actually did, and stays None when nothing was
    ''' written.
    ''' </summary>
    Private Function DoSave(hideWindowsNotification As Boolean, Optional ByRef saveActionDone As SaveActionDoneEnum = SaveActionDoneEnum.None) As Boolean

        ' assume no error
        Dim hasError As Boolean = False
        saveActionDone = SaveActionDoneEnum.None
        Try


            ' call Save Data
            If IsDialogDirty Or IsDialogTemporarySaved Then

                ' Old failures are cleared first, so the validation below and SaveData start from
                ' an empty failure list.
                RemoveFailures()


                hasError = HasValidationErrors()

                If hasError Then
                    OpenFailurePopup = True
                    ' Exit Try leaves without saving; hasError is True, so the method returns
                    ' False with the failure popup open.
                    Exit Try
                End If
                ' Directory-type data objects rebuild the model from the fields, with the True
                ' flag used for an existing record. Other types only mark the model as dirty so it
                ' is written.
                If Metadata.DataObjectType = DataPart.DataObjectTypeEnum.DatafieldDirectory Then
                    If State = DialogState.Create Then
                        DataFields.BuildNewModel(Model)
                    Else
                        DataFields.BuildNewModel(Model, True)
                    End If

                Else

                    If Model IsNot Nothing Then
                        Model.Item("IsDirty") = True
                    End If

                End If

                DataFields.ComputeDataInfoFlags()

                ' A save counts as a new record when creating, or when an edited record has gained
                ' a new row. This value later tells OnSaveOrDiscard how to treat the saved values.
                Dim hasNewRecord As Boolean = (State = DialogState.Create)
                If (State = DialogState.Edit) AndAlso
                        (DataFields.HasNewRow) Then
                    hasNewRecord = True
                End If

                Dim resultTryAgain As Boolean = False

                ' Save can return "False" if deadlock happened
                ' loop until success or other error
                ' (user is asked)
                Do
                    ' SaveData sets resultTryAgain when the user chooses to retry after a
                    ' deadlock. The loop stops on the first success or on any error.
                    SaveData(resultTryAgain, hasError, saveActionDone)
                Loop While (resultTryAgain) And (Not hasError)

                ' Field post-processing and the saved hint only happen when something was actually
                ' inserted or updated.
                If (Not hasError) AndAlso (saveActionDone <> SaveActionDoneEnum.None) Then
                    'Read changes from control and fill the model with the data
                    DataFields.OnSaveOrDiscard(hasNewRecord)
                    ShowSaveHint()

                End If

            Else
                ' Clean data gives True without saving; the "nothing changed" notification is
                ' suppressed when the caller asked to hide it.
                If Not hideWindowsNotification Then _presenter.ShowWindowsNotification(My.Resources.Resources.EsWurdeNichtsGeaendert)
            End If

        Catch ex As Exception ' do not rethrow exception, just show the exception (ex is displayed in the UI.)
            ShowException(ex)
        End Try


        Return Not hasError
    End Function

    ''' <summary>
    ''' Each call starts its own two-second DispatcherTimer. The hint flag is raised now and cleared
    ''' on the first tick.
    ''' </summary>
    Private Sub ShowSaveHint()
        ShowIsSavedHint = True

        Dim timer As New DispatcherTimer
        timer.Interval = TimeSpan.FromSeconds(2)
        AddHandler timer.Tick, AddressOf timer_Tick
        timer.Start()
    End Sub

    Private Sub timer_Tick(sender As Object, e As EventArgs)
        Dim timer = DirectCast(sender, DispatcherTimer)
        ' The timer is stopped and its handler removed on the first tick, so each timer fires once
        ' and is not kept alive by the handler.
        timer.Stop()
        RemoveHandler timer.Tick, AddressOf timer_Tick
        ShowIsSavedHint = False
    End Sub
#End Region 'Save

#Region "Close/Abort"
    ''' <summary>
    ''' Runs the part's OnClosePart macro and then lets the fields finish their save-or-discard
    ''' handling. The flag is True only when the part is closing while creating.
    ''' </summary>
    Public Sub OnClosePart()
        ExecuteMacro(Metadata.OnClosePart, Metadata.Name & ".OnClosePart")
        DataFields.OnSaveOrDiscard(State = DialogState.Create)
    End Sub

    Public Sub OnAbort(parameters As Object)
        _presenter.CloseDialog()
    End Sub

    ''' <summary>
    ''' found is True only when there is a detail parent, a stored model and a main part view model
    ''' to restore. In that case the main view gets back its stored model and dirty flag and reloads
    ''' its data.
    ''' </summary>
    Public Sub AbortAction(ByRef found As Boolean)
        found = False
        If DetailParentViewModel IsNot Nothing AndAlso
                StoredModel IsNot Nothing Then
            Dim mainPartViewModel = GetMainPartViewModel()
            If mainPartViewModel IsNot Nothing Then
                ' The model is assigned before ReLoadData and the dirty flag is restored
                ' afterwards, so the reload does not leave the main view marked by the reload
                ' itself.
                mainPartViewModel.Model = StoredModel
                mainPartViewModel.ReLoadData(False)
                mainPartViewModel.IsDialogDirty = StoredIsDialogDirty
                found = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only multi-edit fields whose key is also in DataFields are saved. A field still in
    ''' configuration mode ends it before SaveConfig. Errors are only logged, so closing is not
    ''' blocked by a failed configuration save.
    ''' </summary>
    Private Sub SaveMutiDataEditFieldConfiguration()
        Try
            If MultiDataEditFields IsNot Nothing Then
                For Each keyValuePair In MultiDataEditFields
                    If DataFields.ContainsKey(keyValuePair.Key.ToString) Then
                        Dim viewModel = TryCast(keyValuePair.Value, Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit.DataFieldMultiEditViewModel)
                        If viewModel IsNot Nothing Then
                            If viewModel.IsConfigMode Then
                                viewModel.EndConfig()
                            End If
                            viewModel.SaveConfig()
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

    Private Sub SavePagesConfiguration()
        Try
            For Each Page In Pages.Where(Function(x) x.ShowInConfig)
                ' The setting name is the page name followed by ".Level.1.Visible"; for example a
                ' page named Address with DetailVisible True is stored as
                ' "Address.Level.1.Visible" = "True". Only pages with ShowInConfig set are
                ' written.
                SetConfigValue(Page.Name & ".Level.1.Visible", CStr(Page.DetailVisible))
            Next
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub


    'Return false if there is data to save
    Public Function TryAbort() As Boolean
        ' While in configuration mode this call only tries to leave it, and the part is not
        ' closed. ExitedConfigMode True, or still being in configuration mode afterwards, both
        ' return False.
        Dim canClose As Boolean = True
        Dim ExitedConfigMode As Boolean

        If IsConfigMode Then
            ConfigModeClose(ExitedConfigMode)
            canClose = Not ExitedConfigMode
        End If
        If canClose Then
            If IsConfigMode Then
                canClose = False
            Else
                ' Field and page layouts are written before the record question, so they are kept
                ' whatever the user answers about the data.
                SaveMutiDataEditFieldConfiguration()
                SavePagesConfiguration()
                canClose = SaveRecord(True, True)
            End If
        End If

        Return canClose
    End Function

#End Region ' Close/Abort

#Region "Helper Methods"
    ''' <summary>
    ''' buttons 0 selects the Yes/No/Cancel question.
    ''' </summary>
    Public Function SaveRecord(ByVal showQuestion As Boolean, hideWindowsNotification As Boolean) As Boolean
        Return SaveRecord(showQuestion, 0, hideWindowsNotification)
    End Function

    ''' <summary>
    ''' buttons picks the question: 0 is Yes/No/Cancel, 1 is Yes/No, 2 is Yes/Cancel. Any other
    ''' value asks nothing and leaves the answer at No. The result is False only after Cancel, a
    ''' failed DoSave, or validation errors in a dependent child.
    ''' </summary>
    Private Function SaveRecord(ByVal showQuestion As Boolean, buttons As Int16, hideWindowsNotification As Boolean) As Boolean
        Dim isOK As Boolean = True
        Dim saveQuestion As [Shared].Controls.MessageYesNoCancelEnum = [Shared].Controls.MessageYesNoCancelEnum.No
        Dim saveActionDone As SaveActionDoneEnum = SaveActionDoneEnum.None
        Try
            ' The busy counter is raised for the whole method, and the Finally block lowers it
            ' again on every exit, including the early return below.
            Presenter.BusyIncrement()
            ' Auto-save parts never ask; they save directly, or return True at once when nothing
            ' is dirty.
            If Metadata.NavigationPartAutoSave Then showQuestion = False

            If showQuestion Then
                ' When nothing is dirty or temporarily saved, saveQuestion stays No. The No branch
                ' below then does nothing in Standalone mode because IsDialogDirty is False.
                If IsDialogDirty Or IsDialogTemporarySaved Then
                    ' Without create or update permission, the user is only told the changes are
                    ' dropped, and the No answer sends the record through the discard path.
                    If State = DialogState.Create And Not Metadata.HasCreatePermission Then
                        Presenter.InfoMessage(Presenter.Host, My.Resources.Resources.CancelChangesInfo, True)
                        saveQuestion = [Shared].Controls.MessageYesNoCancelEnum.No
                    ElseIf State = DialogState.Edit And Not Metadata.HasUpdatePermission Then
                        Presenter.InfoMessage(Presenter.Host, My.Resources.Resources.CancelChangesInfo, True)
                        saveQuestion = [Shared].Controls.MessageYesNoCancelEnum.No
                    Else
                        If Not IsDataEditErfassungen Then
                            Select Case buttons
                                Case 0
                                    saveQuestion = Presenter.YesNoCancelQuestion(My.Resources.Resources.SaveChangesQuestionDetailFormat(Title), My.Resources.Resources.Save,
                                                                                 My.Resources.Resources.Discard, True, True)
                                Case 1
                                    saveQuestion = Presenter.YesNoQuestion(My.Resources.Resources.SaveChangesQuestionDetailFormat(Title), My.Resources.Resources.Save,
                                                                           My.Resources.Resources.No, True, True)

                                Case 2
                                    saveQuestion = Presenter.YesCancelQuestion(My.Resources.Resources.SaveChangesQuestionDetailFormat(Title), My.Resources.Resources.Save,
                                                                               True, True)
                            End Select
                        Else
                            ' Here only a dirty dialog is asked about, with plain Yes/No texts. A
                            ' dialog that is only temporarily saved keeps the answer No.
                            If IsDialogDirty Then
                                Select Case buttons
                                    Case 0
                                        saveQuestion = Presenter.YesNoCancelQuestion(My.Resources.Resources.SaveChangesQuestion, My.Resources.Resources.Yes,
                                                                                     My.Resources.Resources.No, True, True)
                                    Case 1
                                        saveQuestion = Presenter.YesNoQuestion(My.Resources.Resources.SaveChangesQuestion, My.Resources.Resources.Yes,
                                                                               My.Resources.Resources.No, True, True)

                                    Case 2
                                        saveQuestion = Presenter.YesCancelQuestion(My.Resources.Resources.SaveChangesQuestion, My.Resources.Resources.Yes,
                                                                               True, True)
                                End Select
                            End If
                        End If
                    End If
                End If
            Else
                If Metadata.NavigationPartAutoSave And Not (IsDialogDirty Or IsDialogTemporarySaved) Then
                    Return True
                End If

                saveQuestion = [Shared].Controls.MessageYesNoCancelEnum.Yes

            End If

            Select Case saveQuestion
                Case [Shared].Controls.MessageYesNoCancelEnum.Yes
                    Select Case OpenMode
                        Case DialogOpenMode.Standalone
                            isOK = DoSave(hideWindowsNotification, saveActionDone)

                        ' A dependent child is not written here; on Yes it is only validated, and
                        ' the data goes back with the main view.
                        Case DialogOpenMode.DependentChild
                            If Not HasValidationErrors() Then
                                ' Load Main View
                                isOK = True
                            Else
                                OpenFailurePopup = True
                                isOK = False
                            End If

                        Case DialogOpenMode.IndependentChild
                            'Nothing is needed at the moment

                    End Select
                Case [Shared].Controls.MessageYesNoCancelEnum.No
                    Select Case OpenMode
                        Case DialogOpenMode.Standalone
                            ' Standalone discard runs the AfterCancel macro and the field handling
                            ' first, then DiscardChanges without a second question, and finally
                            ' tells the navigation part to show the discarded item again.
                            If IsDialogDirty Then
                                ExecuteMacro(Metadata.AfterCancel, Metadata.Name & ".AfterCancel")
                                'save last column values before discarding any changes.
                                DataFields.OnSaveOrDiscard(State = DialogState.Create)
                                DiscardChanges(False)
                                If NavigationPartControl IsNot Nothing Then
                                    Dim selectedItem = PartHelper.GetKeySegments(Metadata, DataFields)
                                    NavigationPartControl.NotifyDiscardSelectedItem(selectedItem)
                                End If

                            End If


                        Case DialogOpenMode.DependentChild
                            '' Load Main View
                            DiscardChanges(False)

                        Case DialogOpenMode.IndependentChild
                            'Nothing is needed at the moment

                    End Select
                Case [Shared].Controls.MessageYesNoCancelEnum.Cancel
                    isOK = False
            End Select

            ' After a successful save or discard of a new standalone record, focus returns to the
            ' first field so the next record can be entered.
            If isOK AndAlso
                    OpenMode = DialogOpenMode.Standalone AndAlso
                    State = DialogState.Create Then
                SetFirstFocus()
            End If

        Finally
            If Presenter IsNot Nothing Then
                Presenter.BusyDecrement()
            End If
        End Try
        Return isOK

    End Function

    ''' <summary>
    ''' Navigation is told about an update or insert only when the matching macro list exists and
    ''' every macro in it is named "RecordSaved". An empty list counts as matching because All
    ''' returns True for no items; a list of Nothing does not.
    ''' </summary>
    Private Sub RefreshNavigationAfterSave(saveActionDone As SaveActionDoneEnum)
        If NavigationPartControl IsNot Nothing Then
            Select Case saveActionDone
                Case SaveActionDoneEnum.Update
                    Dim callAfterUpdate As Boolean

                    If Metadata.AfterUpdate IsNot Nothing Then
                        callAfterUpdate = Metadata.AfterUpdate.All(Function(macro) macro.Name = "RecordSaved")
                    End If


                    If callAfterUpdate Then
                        NavigationPartControl.NotifyUpdateSelectedItem(PartHelper.GetKeySegments(Metadata, DataFields))
                    End If

                Case SaveActionDoneEnum.Insert
                    Dim callAfterInsert As Boolean

                    If Metadata.AfterInsert IsNot Nothing Then
                        callAfterInsert = Metadata.AfterInsert.All(Function(macro) macro.Name = "RecordSaved")
                    End If

                    If callAfterInsert Then
                        NavigationPartControl.NotifyInsertNewItem(PartHelper.GetKeySegments(Metadata, DataFields))
                    End If

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns True without asking when nothing is dirty or temporarily saved. Otherwise Yes means
    ''' discard and No means keep the changes.
    ''' </summary>
    Private Function DiscardChangesQuestion() As Boolean
        Dim discardQuestion As [Shared].Controls.MessageYesNoCancelEnum = [Shared].Controls.MessageYesNoCancelEnum.Yes
        Dim doDiscard As Boolean = True
        Try
            Presenter.BusyIncrement()
            If IsDialogDirty Or IsDialogTemporarySaved Then
                discardQuestion = Presenter.YesNoQuestion(My.Resources.Resources.CancelChangesQuestion, My.Resources.Resources.Discard,
                                                          My.Resources.Resources.NotDiscard, True, True)
            End If
            Select Case discardQuestion
                Case [Shared].Controls.MessageYesNoCancelEnum.Yes
                    doDiscard = True
                Case [Shared].Controls.MessageYesNoCancelEnum.No
                    doDiscard = False
            End Select

        Finally
            Presenter.BusyDecrement()
        End Try

        Return doDiscard
    End Function
#End Region

#Region "Helper"

    ''' <summary>
    ''' i selects key slot 0, 1 or 2 from the macro parameters; any other i leaves the value empty,
    ''' so no key is set. The key field's data type is converted from the record type to the simple
    ''' type and then to the extended type before the KeyFieldValue is built.
    ''' </summary>
    Private Sub AddKey(i As Integer, keys As KeyFieldValues, keyNames As List(Of String), parameters As MacroInterpreter.LoadDataRecordParameters)
        Dim aktValue As String = ""
        Select Case i
            Case 0
                aktValue = parameters.Key1Value
            Case 1
                aktValue = parameters.Key2Value
            Case 2
                aktValue = parameters.Key3Value
        End Select
        If keyNames(i) IsNot Nothing AndAlso keyNames(i).Length > 0 AndAlso aktValue.Length > 0 Then
            Dim keyField = _presenter.MyMetadata.Fields.GetItemEx(keyNames(i))
            keys(i) = New KeyFieldValue(Utilities.Conversion.DataTypeSimpleToExtended(Utilities.Conversion.DataTypeDataRecordToSimple(keyField.DataType)), aktValue)
        End If
    End Sub


#End Region

#Region "Menu"
    Friend Function GetMenu(functionName As String) As FunctionSet
        ' Runs CallDynamicMenu synchronously with Nothing as its first argument, so callers get
        ' the FunctionSet directly.
        Return TaskHelper.RunSync(Function() CallDynamicMenu(Nothing, functionName))
    End Function

#End Region 'Menu


#Region "Functions"
#Region "CallMenu"
    ''' <summary>
    ''' Fills the out parameters from the function's dynamic menu settings. The parameter text is
    ''' split on semicolons, with double quotes grouping text. Only items written as a bracketed
    ''' field name such as "[Amount]" that exist in DataFields become parameters, carrying that
    ''' field's current value and simple data type.
    ''' </summary>
    Private Sub CallMenuParameters(func As [Function],
                                   ByRef dllName As String,
                                   ByRef className As String,
                                   ByRef parameters As NamedParameters)

        ' A new empty collection is always returned, even when the function defines no parameters.
        parameters = New NamedParameters()
        dllName = func.DynamicMenuAssemblyName
        className = func.DynamicMenuClassName
        If Not String.IsNullOrEmpty(func.DynamicMenuParameters) Then
            Dim items() As String = Utilities.SeparatedListParser.GetItems(func.DynamicMenuParameters, ";"c, """"c)
            Dim item As String
            Dim fieldName As String
            Dim parameter As NamedParameter

            For Each item In items
                fieldName = String.Empty
                item = item.Trim()
                If item.StartsWith("[", StringComparison.Ordinal) And
                        item.EndsWith("]", StringComparison.Ordinal) Then
                    ' For "[Amount]", the length is 8 and Substring(1, 6) gives "Amount". For "[]"
                    ' the name is empty, so the item is skipped.
                    fieldName = item.Substring(1, item.Length - 2)
                End If

                If Not String.IsNullOrEmpty(fieldName) AndAlso
                        DataFields.ContainsKey(fieldName) Then
                    parameter = New NamedParameter
                    parameter.Name = fieldName
                    parameter.Value = DataFields(fieldName).Value
                    parameter.DataType = Utilities.Conversion.DataTypeDataRecordToSimple(DataFields(fieldName).DataType)
                    parameters.Add(parameter)
                End If
            Next
        End If

    End Sub

#End Region 'CallMenu

    ''' <summary>
    ''' A save-record macro reuses SaveRecord with the macro's question and button settings, and
    ''' always shows the Windows notification. Cancel is set to the opposite of the result, so a
    ''' declined or failed save cancels the macro.
    ''' </summary>
    Friend Overrides Function ExecuteMacroFunction(parameters As MacroInterpreter.SaveDataRecordParameters) As Boolean
        Dim result As Boolean = SaveRecord(parameters.ShowQuestion, parameters.Buttons, False)
        parameters.Cancel = Not result
        Return result
    End Function

#End Region 'Function
End Class
End Namespace
