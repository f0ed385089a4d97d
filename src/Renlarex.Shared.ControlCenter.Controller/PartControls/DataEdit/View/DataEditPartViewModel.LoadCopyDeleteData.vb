' Moves input focus to edit fields, deletes and copies the current record, and loads or reloads
' the dialog data. GoToField finds a field view model either directly in DataFields or through a
' row of a multi-edit subpart. It lets the navigation part handle the focus first, and otherwise
' shows the field's detail area and focuses the field. DeleteData and CopyData call the core
' service inside a wait indicator, replace Model and switch State between Create and Edit. Both
' then tell the navigation part about the change. LoadData and ReLoadData share the _isInLoadData
' flag, which stops one load from starting inside another.
Imports System.ComponentModel
Imports System.Globalization
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.NavigationPart
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.NavigationPart.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities


Namespace PartControls.DataEdit.View
    Partial Friend Class DataEditPartViewModel
        Inherits PartViewModelBase
        Implements IDataServiceProvider

        ''' <summary>
        ''' Walks the first page, its first non-null row, that row's first non-null group and that
        ''' group's first non-null field. Enumerable.First throws when nothing matches, so an empty
        ''' layout ends in the Catch, which only logs a warning.
        ''' </summary>
        Friend Sub GotoFirstEditField()
            Try
                ' An empty Pages collection throws here and is handled by the Catch below.
                Dim firstEditPage = Pages.First()
                Dim firstEditPageRow = firstEditPage.PageRows.First(Function(r) r IsNot Nothing)
                Dim firstEditGroup As DataEditGroup = Nothing

                Dim firstEditField As DataEditField = Nothing

                If firstEditPageRow IsNot Nothing Then
                    firstEditGroup = firstEditPageRow.Groups.First(Function(r) r IsNot Nothing)

                    If firstEditGroup IsNot Nothing Then _
                        firstEditField = firstEditGroup.Fields.First(Function(r) r IsNot Nothing)
                End If

                ' Only the field's first data field is used. Passing empty subPartName and uuid
                ' makes GoToField look the name up directly in DataFields.
                If firstEditField IsNot Nothing Then _
                    GoToField("", "", firstEditField.MyDataFields.First.Name)

            Catch ex As Exception
                ' A failure to find a focus target is logged and swallowed, so the caller carries
                ' on without focus being set.
                TraceLog.Logger.LogWarning(
                    String.Format(
                        CultureInfo.CurrentCulture,
                        "Erstes Feld für Focus konnte nicht ermittelt werden. Meldung: {0}",
                        ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Resolves the target field in one of two modes, then focuses it. With an empty
        ''' subPartName the name is looked up in DataFields. Otherwise the named entry must be a
        ''' DataFieldMultiEditViewModel, and its row is found by uuid. Any exception, such as a
        ''' failed DirectCast, is logged with the combined name and not rethrown.
        ''' </summary>
        Friend Sub GoToField(ByVal subPartName As String, ByVal uuid As String, ByVal fieldName As String)
            Try
                Dim dataField As DataFieldViewModel = Nothing

                If String.IsNullOrEmpty(subPartName) Then
                    dataField = DataFields(fieldName)

                Else
                    Dim subPart = DirectCast(DataFields(subPartName), DataFieldMultiEditViewModel)
                    Dim row = subPart.GetRowVmByUuid(uuid)

                    ' With no field name, the visible columns are tried in display order and the
                    ' first enabled cell wins. For example, with columns A (disabled), B (enabled)
                    ' and C, B is focused. If no column is enabled, dataField keeps the last
                    ' column's cell. If there are no visible columns it stays Nothing.
                    If String.IsNullOrEmpty(fieldName) Then
                        ' -----------------------------------------------------------------
                        ' Falls kein Feld angegeben wurde nach einem editierbaren Feld in  
                        ' der Tabelle suchen und den Focus da setzen
                        ' -----------------------------------------------------------------
                        Dim orderedColumnNames As New List(Of String)
                        ' The method fills the list passed in, so it must start empty.
                        subPart.GetVisibleOrderedColumns(orderedColumnNames)

                        For Each columnName In orderedColumnNames
                            dataField = subPart.GetCellDataField(row, columnName)

                            If dataField.IsEnabled Then
                                Exit For
                            End If
                        Next

                    Else
                        dataField = subPart.GetCellDataField(row, fieldName)
                    End If
                End If


                ' A field that could not be resolved is skipped without logging.
                If dataField IsNot Nothing Then
                    Dim handled As Boolean = False

                    ' Only in EditDialogAtTopLevel mode does the navigation part get the first
                    ' chance. It reports through the ByRef handled flag whether it moved the focus
                    ' itself.
                    If NavigationPartControl IsNot Nothing AndAlso Metadata IsNot Nothing AndAlso
                       Metadata.NavigationPartEditMode = ListPartEditMode.EditDialogAtTopLevel Then
                        NavigationPartControl.NotifyGotoField(dataField.Name, handled)
                    End If

                    ' The detail area holding the field is shown before focusing, so the focused
                    ' control can be seen.
                    If Not handled Then
                        EnsureDetailGroupVisible(dataField)
                        dataField.SetFocus()
                    End If
                End If

            Catch ex As Exception
                TraceLog.Logger.LogWarning(
                    String.Format(
                        CultureInfo.CurrentCulture,
                        "Focus konnte nicht gesetzt werden für Feld '{0}'. Meldung: {1}",
                        DialogErrorItem.BuildFullname(subPartName, uuid, fieldName),
                        ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Compares each detail-group field's DataPartField name with dataField.NameOriginal,
        ''' ignoring case. Only the first page with a match gets DetailVisible set, and the search
        ''' stops there. Fields without metadata are skipped by the empty If branch. When nothing
        ''' matches, no page changes.
        ''' </summary>
        Private Sub EnsureDetailGroupVisible(dataField As DataFieldViewModel)
            For Each page In Pages
                For Each group In page.DetailGroups
                    For Each field In group.Fields
                        If field.Metadata Is Nothing Then

                        ElseIf String.Equals(DirectCast(field.Metadata, DataPartField).Name, dataField.NameOriginal,
                                             StringComparison.OrdinalIgnoreCase) Then
                            page.DetailVisible = True
                            Return
                        End If
                    Next
                Next
            Next
        End Sub

        ''' <summary>
        ''' cancel is reset before the event is raised, so the result is False unless a view handler
        ''' sets it through the ByRef argument.
        ''' </summary>
        Public Sub EnsurePanelIsFocusable(sender As Object, page As DataEditPage, pageRow As DataEditPageRow, ByRef cancel As Boolean)
            cancel = False

            RaiseEvent EnsurePanelIsFocusableToView(Me, page, pageRow, cancel)
        End Sub

        ''' <summary>
        ''' The view fills the caller's list during the event. The list holds the result once the
        ''' call returns.
        ''' </summary>
        Public Sub GetVisibleOrderedFields(fields As List(Of VisibleOrderedFieldsInfo))
            RaiseEvent GetVisibleOrderedFieldsFromView(fields)
        End Sub

        ''' <summary>
        ''' Takes over the parent row's Model whenever the parent reports a change. For
        ''' PropertyChangedEventArgs only the matching field reloads, and property names missing
        ''' from DataFields are ignored. Any other non-null args reload every field. A null e only
        ''' swaps Model.
        ''' </summary>
        Private Sub OnDetailParentViewModelDataChanged(sender As Object, e As EventArgs)
            Dim rowVm = TryCast(sender, RowViewModel)
            Dim eArgs = TryCast(DirectCast(e, Object), PropertyChangedEventArgs) ' Den Cast auf PropertyChangedEventArgs 
            ' hat einen Grund: Wenn sowohl eine Überladung als auch eine generische Funktion möglich wären, 
            ' aber unterschiedliches Verhalten haben, dann ist normalerweise die Überladung zu bevorzugen. Das
            ' kann aber durch einen Cast auf Object umgangen werden. -> Nicht auf den Cast verzichten!

            If rowVm IsNot Nothing AndAlso rowVm.Model IsNot Nothing Then

                ' Model is replaced even in the cases where no field is reloaded afterwards.
                Model = rowVm.Model

                If eArgs IsNot Nothing Then
                    If DataFields.ContainsKey(eArgs.PropertyName) Then
                        Dim df = DataFields(eArgs.PropertyName)
                        df.ReLoadData(Model, False)
                    End If
                Else
                    If e IsNot Nothing Then
                        DataFields.ReLoadData(Model, False)
                    End If
                End If

            End If
        End Sub

        Public Sub ResetPages()
            Pages.Clear()
        End Sub

        ''' <summary>
        ''' Returns True only when the server deleted the record, or it was already gone, and the
        ''' dialog was then put into Create state. Earlier errors are cleared and the wait indicator
        ''' is shown for the whole call.
        ''' </summary>
        Private Function DeleteData() As Boolean
            Dim ret As Boolean = False


            Try
                FailuresPopupVM.ErrorItems.Clear()
                OpenFailurePopup = False
                IgnoreWarnings = False
                WaitIndicatorText = My.Resources.Save
                IsVisibleWaitIndicator = True

                Dim core = Presenter.GetCoreWithException()

                ' Without a model or key value nothing is sent and the result stays False.
                If Not Model Is Nothing AndAlso Not String.IsNullOrEmpty(Model.KeyValue) Then
                    Dim actionRequest = DataActionRequest.DeleteRequest(Metadata.DataFullName, Model.KeyValue)

                    actionRequest.IgnoreWarnings = True ' Für Löschfall gibt es keine Warnings

                    Dim deleteResult = core.DeleteRecord(
                        actionRequest,
                        Presenter.GetSpecificAppContext())

                    ' NotFound is handled like Success, because in both cases the record no longer
                    ' exists on the server.
                    If deleteResult.Status = DataActionResultStatus.Success _
                        OrElse deleteResult.Status = DataActionResultStatus.NotFound Then

                        ExecuteMacro(
                            Metadata.AfterDelete,
                            String.Concat(Metadata.Name, ".", NameOf(Metadata.AfterDelete)),
                            False)

                        ' The flag starts False and is only set inside the If. With AfterDelete
                        ' Nothing, the navigation part is not notified. An empty list passes All
                        ' and allows the notification. A single entry with a Condition blocks it.
                        Dim canNotifyNavigationPart As Boolean
                        If Metadata.AfterDelete IsNot Nothing Then
                            canNotifyNavigationPart = Metadata.AfterDelete.All(
                                                  Function(m)
                                                      Return m.Condition Is Nothing
                                                  End Function)
                        End If

                        If canNotifyNavigationPart AndAlso NavigationPartControl IsNot Nothing Then
                            ' The key segments are read from DataFields before ResetData or
                            ' LoadData below replaces them, so they still describe the deleted
                            ' record.
                            Dim keySegments = PartHelper.GetKeySegments(Metadata, DataFields)
                            NavigationPartControl.NotifyItemDeleted(keySegments)
                        End If


                        ' M-type parts clear their data and reload without raising
                        ' RaiseDataCreate. Other parts load a fresh record template. If no
                        ' template comes back, ret stays False and State is left as it was.
                        If Metadata.DataObjectType = DataPart.DataObjectTypeEnum.M Then
                            State = DialogState.Create
                            FailuresPopupVM.ErrorItems.Clear()
                            ResetData()
                            LoadData(Nothing, "Datensatz löschen")
                            ret = True

                        Else
                            Dim newModel = GetRecordTemplateData(core)

                            If newModel IsNot Nothing Then
                                Model = newModel
                                State = DialogState.Create
                                LoadData(Nothing, "Datensatz löschen")

                                RaiseDataCreate(Me, New EventArgs)

                                ret = True
                            End If
                        End If

                    Else
                        ' On failure the popup is cleared before the server messages are shown, so
                        ' only this delete's messages appear.
                        FailuresPopupVM.ErrorItems.Clear()
                        ShowServerError(deleteResult.Messages)
                    End If
                End If

            Catch ex As Exception
                ' The exception is rethrown unchanged. The Finally still hides the wait indicator.
                Throw
            Finally
                IsVisibleWaitIndicator = False
            End Try

            Return ret

        End Function

        Private Sub OnResolveMessageContextEvent(context As String, ByRef subPartTitle As String, ByRef fieldTitle As String)
            ResolveMessageContext(context, subPartTitle, fieldTitle)
        End Sub

        ''' <summary>
        ''' ParseFieldnameRef fills subPartTitle and fieldTitle for the caller. The subpart name,
        ''' uuid, field name and row it also produces are thrown away.
        ''' </summary>
        Protected Overrides Sub ResolveMessageContext _
            (context As String, ByRef subPartTitle As String, ByRef fieldTitle As String)
            Dim subPartName As String = ""
            Dim uuid As String = ""
            Dim fieldName As String = ""
            Dim row As DataFieldViewModel = Nothing
            ParseFieldnameRef(context, subPartName, subPartTitle, uuid, fieldName, fieldTitle, row)
        End Sub

        Private Sub OnCopyDialogClosed(success As Boolean)
            ' Clearing the flag lets the copy dialog be opened again. The success value is not
            ' used.
            _isCopyDialogOpen = False
        End Sub

        Private Sub OnDoCopyEvent _
            (e As DataRecordCopyDialog.CopyStateChangedEventArgs,
             ByRef response As DataServiceExecuteResponse,
             ByRef doCopyResult As Boolean,
             ByRef returnException As Exception)

            ' The copy result is passed back to the dialog through the ByRef doCopyResult.
            doCopyResult = CopyData(e, response, returnException)
        End Sub

        Public Function CopyData(e As DataRecordCopyDialog.CopyStateChangedEventArgs,
                                 ByRef response As DataServiceExecuteResponse,
                                 ByRef returnException As Exception) As Boolean Implements IDataServiceProvider.CopyData

            ' The literal Nothing and SaveActionDoneEnum.None arguments only feed temporary copies
            ' of the ByRef parameters. retrySave, cancel, saveActionDone and isParentCopied are
            ' therefore dropped for this caller.
            Return CopyData(Nothing, Nothing, SaveActionDoneEnum.None, e, Nothing, response, returnException)
        End Function

        Public Function CopyDataMultiEdit(e As DataRecordCopyDialog.CopyStateChangedEventArgs,
                                          ByRef isParentCopied As Boolean,
                                          ByRef response As DataServiceExecuteResponse,
                                          ByRef returnException As Exception) As Boolean

            Dim result As Boolean
            ' Same as CopyData, but hands isParentCopied back to the caller.
            result = CopyData(Nothing, Nothing, SaveActionDoneEnum.None, e, isParentCopied, response, returnException)

            Return result
        End Function

        Private Function CopyData _
            (ByRef retrySave As Boolean,
             ByRef cancel As Boolean,
             ByRef saveActionDone As SaveActionDoneEnum,
             e As DataRecordCopyDialog.CopyStateChangedEventArgs,
             ByRef isParentCopied As Boolean,
             ByRef response As DataServiceExecuteResponse,
             ByRef returnException As Exception) As Boolean

            ' All out parameters are set first, so early returns and caught exceptions still leave
            ' defined values.
            retrySave = False
            cancel = False
            saveActionDone = SaveActionDoneEnum.None

            ' IgnoreWarnings is forced on for the copy. The Finally sets it back to False, not to
            ' any earlier value.
            IgnoreWarnings = True
            '! Da wir laut Vereinbarung immer mit Warnings arbeiten, 
            ' werden diese beim Kopieren ignoriert
            Dim success As Boolean = False
            Dim serverResult As ApplicationContext = Nothing ' Client-Serverkontext
            response = Nothing
            returnException = Nothing


            Try
                ' Copies from a template record run without the wait indicator.
                If Not e.CopyDataFromTemplateRecord Then
                    WaitIndicatorText = My.Resources.Save
                    IsVisibleWaitIndicator = True

                End If

                Dim core = Presenter.GetCoreWithException()

                ' S-type parts without a detail parent copy by running a script function and
                ' return here. With a detail parent, this block is skipped. Since the type is not
                ' M either, the method then returns False without a request.
                If Metadata.DataObjectType = DataPart.DataObjectTypeEnum.S Then
                    If DetailParentViewModel Is Nothing Then
                        ' Copy action is here for all Scriptsmetadata
                        Dim copyAction = New Renlarex.Shared.RealTimeData.Common.Function With _
                            {
                                .Name = "Copy",
                                .Title = "Kopieren",
                                .TitleShort = "Kopieren",
                                .Parent = "",
                                .OrderPosition = 1,
                                .ButtonPosition = 0,
                                .Icon = "",
                                .BeginGroup = False,
                                .IsPrimaryButton = False,
                                .Type = FunctionBehavior.Neutral,
                                .UseForRewe = True,
                                .UseForWawi = True, ' Kopieren-Button in Liste wird entsprechend setting aktiviert oder deaktiviert
                                .FunctionCallId = "DataServiceExecute",
                                .Country = CType(-1, Enumerations.Country),
                                .FunctionCall = New Renlarex.Shared.RealTimeData.Common.FunctionCall With _
                                    {.Type = FunctionCallType.ExecuteScript},
                                .FunctionCallParameter1 = "Copy",
                                .FunctionCallParameter2 = "Vollstaendig : Neu",
                                .FunctionCallParameter3 = String.Empty
                            }

                        ' Only the first target key is used, double-quoted, as the Bezeichnung
                        ' parameter.
                        If e.KeysTo IsNot Nothing AndAlso e.KeysTo.Count > 0 Then
                            'evtl. neuer key vorhanden
                            copyAction.FunctionCallParameter3 = Expression.SetParameter(copyAction.FunctionCallParameter3,
                                                                                    "Bezeichnung",
                                                                                    e.KeysTo(0).Value.FormatDoubleQuoted)
                        End If

                        ' The first option becomes MitBenutzerDruckerZuordnung. "0" is used when
                        ' there are no options.
                        If e.Options IsNot Nothing AndAlso e.Options.Length > 0 Then
                            copyAction.FunctionCallParameter3 = Expression.SetParameter(copyAction.FunctionCallParameter3,
                                                                                    "MitBenutzerDruckerZuordnung",
                                                                                    CStr(e.Options(0)))
                        Else
                            copyAction.FunctionCallParameter3 = Expression.SetParameter(copyAction.FunctionCallParameter3,
                                                                                    "MitBenutzerDruckerZuordnung",
                                                                                    "0")
                        End If

                        ' On success the navigation part is told about the new item, using the key
                        ' segments of the current DataFields.
                        If ExecuteFunction(Nothing, copyAction, Nothing, False, "", Nothing) Then
                            If NavigationPartControl IsNot Nothing Then
                                Dim keySegments = PartHelper.GetKeySegments(Metadata, DataFields)
                                NavigationPartControl.NotifyInsertNewItem(keySegments)
                            End If
                            success = True
                        End If

                        ' The stored response is handed out and the field cleared, so a later copy
                        ' cannot return this call's response.
                        response = _copyDataResponse
                        _copyDataResponse = Nothing
                        Return success
                    End If
                End If

                If Metadata.DataObjectType = DataPart.DataObjectTypeEnum.M Then
                    ' With a detail parent no request is sent. response stays Nothing, the success
                    ' check fails and False is returned.
                    If DetailParentViewModel Is Nothing Then

                        Dim request = New DataServiceExecuteRequest With
                                        {
                                           .ResourceName = e.DataRecordFullName,
                                           .MethodName = "CopyRecord",
                                           .Data = New Row(e.SourceData),
                                           .NamedParameters = New NamedParameters()
                                        }
                        ' Key names are prefixed so source and target keys can share one parameter
                        ' list. For example, source key Id=7 becomes KeyFrom_Id with value 7.
                        For Each k In e.KeysFrom
                            request.NamedParameters.Add(New NamedParameter("KeyFrom_" + k.Key, k.Value, DataTypeSimple.STRING))
                        Next

                        For Each k In e.KeysTo
                            request.NamedParameters.Add(New NamedParameter("KeyTo_" + k.Key, k.Value, DataTypeSimple.STRING))
                        Next

                        ' The template flag travels as the string TRUE or FALSE.
                        If e.CopyDataFromTemplateRecord Then
                            request.NamedParameters.Add(New NamedParameter("CopyDataFromTemplateRecord", "TRUE", DataTypeSimple.STRING))
                        Else
                            request.NamedParameters.Add(New NamedParameter("CopyDataFromTemplateRecord", "FALSE", DataTypeSimple.STRING))
                        End If
                        request.NamedParameters.Add(New NamedParameter("Options", e.Options.ToCommaSeparated, DataTypeSimple.STRING))
                        ' The same application context is reused for the parent-copy request and
                        ' the record read below.
                        serverResult = Presenter.GetSpecificAppContext()
                        response = core.CopyRecord(request, serverResult)
                    End If

                    ' success is set as soon as CopyRecord succeeds. If a later step throws, the
                    ' exception goes to returnException, but the method still returns True.
                    If response IsNot Nothing AndAlso response.Success Then
                        success = True
                        isParentCopied = False
                        ' Up to three key field names come from KeysFrom. Their values are read
                        ' from the copied record in response.Data, not from the source. KeysFrom
                        ' needs at least one entry, or the index throws.
                        Dim parentRequst = New DataRecordCopyWithParentRequest With
                                           {
                                              .DataRecordFullName = e.DataRecordFullName,
                                              .Options = e.Options.ToCommaSeparated,
                                              .PrimaryKeyField1 = e.KeysFrom(0).Key,
                                              .PrimaryKeyValue1 = CStr(response.Data(e.KeysFrom(0).Key))
                                           }
                        If e.KeysFrom.Count > 1 Then
                            parentRequst.PrimaryKeyField2 = e.KeysFrom(1).Key
                            parentRequst.PrimaryKeyValue2 = CStr(response.Data(e.KeysFrom(1).Key))
                        End If
                        If e.KeysFrom.Count > 2 Then
                            parentRequst.PrimaryKeyField3 = e.KeysFrom(2).Key
                            parentRequst.PrimaryKeyValue3 = CStr(response.Data(e.KeysFrom(2).Key))
                        End If

                        Dim parentResponse = core.DataRecordCopyWithParent(parentRequst, serverResult)
                        isParentCopied = parentResponse.IsWithParent

                        ' The read key is the Base64 of the UTF-8 bytes of each non-blank key
                        ' value, concatenated. For example, values A1 and B give QTE= plus Qg==,
                        ' that is QTE=Qg==.
                        If isParentCopied Then
                            Dim uuid = String.Empty
                            uuid &= Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(parentResponse.PrimaryKeyValue1))
                            If parentResponse.PrimaryKeyValue2 IsNot Nothing AndAlso
                               Not String.IsNullOrWhiteSpace(parentResponse.PrimaryKeyValue2) Then

                                uuid &= Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(parentResponse.PrimaryKeyValue2))

                            End If
                            If parentResponse.PrimaryKeyValue3 IsNot Nothing AndAlso
                               Not String.IsNullOrWhiteSpace(parentResponse.PrimaryKeyValue3) Then

                                uuid &= Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(parentResponse.PrimaryKeyValue3))

                            End If
                            ' The record read through the parent copy replaces the data returned
                            ' by CopyRecord.
                            Dim newRecord = core.GetRecord(DataActionRequest.ReadRequest(Metadata.DataFullName, uuid, True), serverResult)
                            response.Data = newRecord.Data

                        End If
                        ' The dialog shows the copy only when a parent was copied or the copied
                        ' record type equals this part's type. Otherwise the current record stays
                        ' displayed, though success is True.
                        If isParentCopied Or Metadata.DataRecordFullName = e.DataRecordFullName Then
                            Model = response.Data

                            LoadData(response.Messages, "Datensatz kopieren")

                            ' A template copy is not yet saved. Every enabled, writable field is
                            ' marked dirty and State becomes Create, so the user has to save it. A
                            ' normal copy already exists on the server, so it opens clean in Edit
                            ' state and runs AfterInsert.
                            If e.CopyDataFromTemplateRecord Then
                                For Each df In DataFields
                                    If df.Value.IsEnabled AndAlso Not df.Value.IsReadOnly Then
                                        df.Value.IsDirty = True
                                    End If
                                Next
                                IsDialogDirty = True
                                IsDirty = True
                                saveActionDone = SaveActionDoneEnum.Insert
                                State = DialogState.Create
                            Else
                                IsDialogDirty = False
                                saveActionDone = SaveActionDoneEnum.Insert
                                State = DialogState.Edit
                                ExecuteMacro(Metadata.AfterInsert, Metadata.Name & ".AfterInsert", True, Nothing)
                                Dim canNotifyNavigationPart As Boolean
                                If Metadata.AfterInsert IsNot Nothing Then
                                    ' Same rule as for delete: a Nothing AfterInsert list means no
                                    ' notification, and an empty list allows it.
                                    canNotifyNavigationPart = Metadata.AfterInsert.All(Function(m) m.Condition Is Nothing)
                                End If

                                If canNotifyNavigationPart AndAlso NavigationPartControl IsNot Nothing Then
                                    NavigationPartControl.NotifyInsertNewItem(PartHelper.GetKeySegments(Metadata, DataFields))
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Exceptions are not rethrown. The caller receives them through returnException
                ' together with the success value reached so far.
                returnException = ex
            Finally
                IgnoreWarnings = False
                IsVisibleWaitIndicator = False
            End Try

            Return success
        End Function

        Private Function GetRecordTemplateData(core As IRealTimeDataCore) As DataContainer
            ' Runs the asynchronous template fetch to completion on the calling thread with no
            ' cancellation, so DeleteData can use the result directly.
            Return Renlarex.Core.Tools.TaskExtensions.GetResultAndUnwrapException(GetRecordTemplateDataAsync(core, Threading.CancellationToken.None, True))
        End Function

        ''' <summary>
        ''' Gegebenenfalls den Focus zurücksetzen, so dass der Benutzer sieht, 
        ''' wo der Fehler aufgetreten ist.
        ''' </summary>
        Private Sub CheckSetFocusToTables(ByVal data As DataContainer)
            ' A new dictionary is created on every call, even for Nothing data, so focus targets
            ' from an earlier result never carry over.
            SetFocussToTable = New Dictionary(Of String, String)

            If data Is Nothing = False Then
                Dim representationInformationTagsManager =
                                    New RepresentationInformationTagsManager(data)
                If representationInformationTagsManager.HasTag_SetFocussedCell Then
                    For Each param In representationInformationTagsManager.SetFocussedCellParams
                        ' Each value has the form uuid|column, with an empty uuid for Guid.Empty.
                        ' For example, column Menge with no row gives |Menge. Two parameters with
                        ' the same field name make Dictionary.Add throw.
                        SetFocussToTable.Add(param.FocusedFieldname,
                                             (If(param.FocusedUUID.Equals(Guid.Empty), "", param.FocusedUUID.ToString())) _
                                             & "|" & param.FocusedColumnname)
                    Next

                    ' Fokus-Tag für die nachfolgende Operation entfernen
                    representationInformationTagsManager.SetFocussedCellParams.Clear()
                    ' Build writes the changed tag set back into data.
                    representationInformationTagsManager.Build(data)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Reports whether data carries the clear-old-messages tag and then removes it. A second
        ''' call on the same data therefore returns False.
        ''' </summary>
        Private Function CheckClearOldMesssages(ByVal data As DataContainer) As Boolean
            Dim clearOldMessages = False

            If data Is Nothing = False Then
                Dim tagManager = New RepresentationInformationTagsManager(data)

                clearOldMessages = tagManager.HasTag_ClearOldMessages
                If clearOldMessages Then
                    tagManager.HasTag_ClearOldMessages = False
                    tagManager.Build(data)
                End If
            End If

            Return clearOldMessages
        End Function

        Public Overloads Sub LoadData(messages As DataActionResultMessages, callerInfo As String)
            ' The error popup is cleared before the guard, so a rejected recursive call still
            ' empties it.
            FailuresPopupVM.ErrorItems.Clear()

            Try
                ' A nested load raises an exception naming the caller. The Finally resets the flag
                ' and caller info even when the load itself throws.
                If _isInLoadData Then
                    ThrowRecursiveLoadExeption(callerInfo)
                End If

                _isInLoadData = True
                _loadDataCallerInfo = callerInfo

                LoadData()
            Finally
                _isInLoadData = False
                _loadDataCallerInfo = ""
            End Try

            ' Messages, button reset and the OnCurrent macro run after the guard is released.
            ' Anything they trigger may load again without hitting the recursion check.
            ShowServerError(messages)

            ResetHighlightedButtons()
            ExecuteMacro(Metadata.OnCurrent, Metadata.Name & ".OnCurrent", Nothing)

            ' A new record in a part whose navigation list is not in an edit mode has no list
            ' entry, so the navigation part is told to select no item.
            If State = DialogState.Create AndAlso HasNavigationPart _
               AndAlso Metadata.NavigationPartEditMode = ListPartEditMode.None Then

                NavigationPartControl.NotifySelectItem(Nothing, True)
            End If
        End Sub

        ''' <summary>
        ''' Uses the same recursion guard as LoadData, but leaves existing failures in place. Only
        ''' when clearOldMessages is True are they removed, before the new messages are shown. No
        ''' OnCurrent macro runs here.
        ''' </summary>
        Public Overloads Sub ReLoadData _
            (messages As DataActionResultMessages, clearOldMessages As Boolean,
             computeIsDirtyAutomatically As Boolean, callerInfo As String)

            Try
                If _isInLoadData Then
                    ThrowRecursiveLoadExeption(callerInfo)
                End If

                _isInLoadData = True
                _loadDataCallerInfo = callerInfo

                ReLoadData(computeIsDirtyAutomatically)

            Finally
                _isInLoadData = False
                _loadDataCallerInfo = ""
            End Try

            If clearOldMessages Then
                RemoveFailuresExceptForFields()
            End If
            ShowServerError(messages)


        End Sub
    End Class
End Namespace
