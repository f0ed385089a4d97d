' Runs configured functions for a data-edit view model, whether they come from a menu, a context
' menu or a macro, and reports the outcome back to the caller. Name-based requests resolve the
' function from the metadata function set, may hand it to a parent view model, and then go to the
' object-based ExecuteFunction, which switches on the function call type. Data-service,
' app-service and app-library calls build a ServiceStackItem chain: a nested view model first
' passes the call up to its parent provider, and only the topmost one sends the request. The
' matching *Executed method then reads the response back into the model and reloads the dialog.
' Busy count and screen lock are raised before dispatch and always released in a Finally block.
Imports Renlarex.Core
Imports Renlarex.Core.Data
Imports Renlarex.Shared.Wpf.DragDock
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Exceptions
Imports System.Windows
Imports System.Windows.Input
Imports Renlarex.Core.Data.Extensions
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.ReportViewerControl.View
Imports System.Globalization
Imports Renlarex.Shared.RealTimeData.Common.Metadata
Imports System.IO
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter
Imports System.Linq
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Filter.View
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Filter
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Imports Renlarex.Core.Logging

Namespace PartControls.DataEdit.View
    Partial Friend Class DataEditPartViewModel
        Inherits PartViewModelBase
        Implements IDataServiceProvider, IAppServiceProvider, IAppLibraryProvider

        ''' <summary>
        ''' Runs the named function with isUserCalled False, so no usage counter is created, and
        ''' reports the outcome back through the parameters object: Cancel is the negation of
        ''' success, and the message and exception are copied as they came back.
        ''' </summary>
        Friend Overrides Function ExecuteMacroFunction(parameters As CallContextMenuParameters) As Boolean
            Dim errorText As String = String.Empty
            Dim ex As Exception = Nothing

            Dim success As Boolean = ExecuteFunction(parameters.Sender, parameters.FunctionName, parameters.NamedParameters, False, errorText, ex)

            parameters.Cancel = Not success
            parameters.CancelMessage = errorText
            parameters.ReturnException = ex

            Return success
        End Function

        ''' <summary>
        ''' Builds one KeyFieldValues from the entity's key fields by calling AddKey for indices 0,
        ''' 1 and 2. It publishes that key as a single-entry drilldown list, then switches the
        ''' presenter to Edit and updates it synchronously. It returns True whatever the outcome.
        ''' </summary>
        Friend Overrides Function ExecuteMacroFunction(parameters As LoadDataRecordParameters) As Boolean
            Dim keyFields As List(Of String)

            Dim keys As New KeyFieldValues()
            keyFields = GetKeyFields()
            For i = 0 To 2
                AddKey(i, keys, keyFields, parameters)
            Next

            Dim drilldownData As List(Of KeyFieldValues) = New List(Of KeyFieldValues)
            drilldownData.Add(keys)

            Call PartHelperPublic.SetDrilldownKeys(drilldownData, _presenter.MyMetadata)
            ' in jedem Fall editieren öffnen...
            _presenter.State = DialogState.Edit
            _presenter.UpdateSynchronous()

            Return True
        End Function

        ''' <summary>
        ''' Adds the macro's message to the failure list with Error severity; the Info variant below
        ''' does the same with Info severity, and both always return True.
        ''' </summary>
        Friend Overrides Function ExecuteMacroFunction(parameters As ErrorToMessageListParameters) As Boolean
            Me.AddFailure(DataActionResultMessageSeverity.Error, parameters.Message, parameters.Fieldname, parameters.DetailText)
            Return True
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As InfoToMessageListParameters) As Boolean
            Me.AddFailure(DataActionResultMessageSeverity.Info, parameters.Message, parameters.Fieldname, parameters.DetailText)
            Return True
        End Function

        ''' <summary>
        ''' Runs a function picked from the menu as user-called. On failure an exception is shown as
        ''' a user-friendly dialog, otherwise a non-empty error text goes into the message list. If
        ''' neither is set, nothing more is shown, as in the not-found case where ExecuteFunction
        ''' has already added its own error item.
        ''' </summary>
        Friend Overrides Function ExecuteMenuFunction(functionName As String) As Boolean
            Dim errorText As String = ""
            Dim ex As Exception = Nothing

            Dim success As Boolean = ExecuteFunction(Nothing, functionName, Nothing, True, errorText, ex)

            If (Not success) Then
                If (Not ex Is Nothing) Then
                    Me.ShowException(New UserFriendlyClientException(errorText, ex, TryGetAppContext()))
                ElseIf (Not String.IsNullOrEmpty(errorText)) Then
                    Me.AddFailure(DataActionResultMessageSeverity.Error, errorText, "", "")
                End If
            End If

            Return success
        End Function

        ''' <summary>
        ''' Same reporting as the name-based overload, but it skips the lookup and the $Parent check
        ''' and calls the object-based ExecuteFunction directly.
        ''' </summary>
        Friend Overrides Function ExecuteMenuFunction(func As [Function]) As Boolean
            Dim errorText As String = ""
            Dim ex As Exception = Nothing
            Dim success As Boolean = ExecuteFunction(Nothing, func, Nothing, True, errorText, ex)

            If Not success Then
                If Not ex Is Nothing Then
                    Me.ShowException(New UserFriendlyClientException(errorText, ex, TryGetAppContext()))
                ElseIf Not String.IsNullOrEmpty(errorText) Then
                    Me.AddFailure(DataActionResultMessageSeverity.Error, errorText, "", "")
                End If
            End If

            Return success
        End Function

        ''' <summary>
        ''' Both ByRef outputs are reset first, so callers never see values left from an earlier
        ''' call.
        ''' </summary>
        Friend Overrides Function ExecuteFunction(sender As Object, functionName As String, parameters As Renlarex.Shared.RealTimeData.Common.NamedParameters, isUserCalled As Boolean, ByRef cancelMessage As String, ByRef returnException As Exception) As Boolean
            cancelMessage = ""
            returnException = Nothing
            Dim func As [Function] = Nothing

            ' The lookup only runs when both the function set and its collection exist; otherwise
            ' func stays Nothing and the not-found branch runs.
            If Not Metadata.FunctionSet Is Nothing AndAlso Not Metadata.FunctionSet.Functions Is Nothing Then
                func = Metadata.FunctionSet.Functions.TryGetItem(functionName)
            End If
            If (func Is Nothing) Then
                ' Not finding the function adds an error item at the top of the list and leaves
                ' cancelMessage empty, so the caller's reporting adds nothing else and the method
                ' returns False.
                Dim errorIt As DialogErrorItem = DialogErrorItem.CreateDialogError("Die Funktion wurde nicht gefunden.", DataActionResultMessageSeverity.Error, String.Format(CultureInfo.CurrentCulture, "Metadaten-Element: '{0}'" & Environment.NewLine & "Funktion: '{1}'", Me.Metadata.KeyValue, functionName))
                AddErrorItemOnTop(errorIt)
            Else
                ' A function whose ActivationDefinedByFunction starts with "$Parent" (ordinal, so
                ' case-sensitive) runs on the parent view model by name, with this view model as
                ' sender. This happens only when both the parent data field and its parent view
                ' model exist; otherwise it runs locally.
                If Not (func.ActivationDefinedByFunction Is Nothing) AndAlso func.ActivationDefinedByFunction.StartsWith("$Parent", StringComparison.[Ordinal]) AndAlso Not ParentDataFieldViewModel Is Nothing AndAlso Not ParentDataFieldViewModel.ParentViewModel Is Nothing Then
                    Return Me.ParentDataFieldViewModel.ParentViewModel.ExecuteFunction(Me, func.Name, parameters, isUserCalled, cancelMessage, returnException)
                Else
                    Return Me.ExecuteFunction(sender, func, parameters, isUserCalled, cancelMessage, returnException)
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' Focuses the presenter first and then puts keyboard focus back on the element captured
        ''' before a service call, so that element ends up focused rather than the presenter.
        ''' </summary>
        Private Sub SetFocusToPresenter(elementWithFocus As UIElement)
            Presenter.Focus()
            If Not elementWithFocus Is Nothing Then
                Keyboard.Focus(elementWithFocus)
            End If
        End Sub

        ''' <summary>
        ''' Each Return inside the Try still passes through Finally, so the lock and busy count
        ''' raised here are always released. A Nothing func fails at its first member access and is
        ''' caught, producing the generic error message. If FunctionCall is Nothing, no case runs
        ''' and the Boolean default False is returned.
        ''' </summary>
        Friend Overrides Function ExecuteFunction(sender As Object, func As [Function], parameters As Renlarex.Shared.RealTimeData.Common.NamedParameters, isUserCalled As Boolean, ByRef cancelMessage As String, ByRef returnException As Exception) As Boolean

            Try
                cancelMessage = ""
                returnException = Nothing

                Presenter.BusyIncrement()
                RaiseLockScreen()

                If (isUserCalled) Then
                    ' Counts only user-started calls, keyed by set and name; for example set
                    ' "Orders" and function "Approve" give "ControlCenter: Orders: Approve".
                    _presenter.Host.CreateOrIncreaseSaipCounter(String.Format("ControlCenter: {0}: {1}", func.FunctionSetKeyValue, func.Name))
                End If

                If Not (func.FunctionCall Is Nothing) Then
                    Select Case (func.FunctionCall.Type)
                        Case RealTimeData.Common.Enumerations.FunctionCallType.DiscardChanges
                            Return DiscardChanges(Utilities.Conversion.ToBoolean(func.FunctionCallParameter1))
                        Case RealTimeData.Common.Enumerations.FunctionCallType.CloseOrSave
                            Return SaveRecord(Utilities.Conversion.ToBoolean(func.FunctionCallParameter1), 0, False)

                        Case RealTimeData.Common.Enumerations.FunctionCallType.[New]
                            Return NewRecord()

                        Case RealTimeData.Common.Enumerations.FunctionCallType.Delete
                            Return DeleteRecord()

                        Case RealTimeData.Common.Enumerations.FunctionCallType.Copy
                            ' FunctionCallParameter1 chooses the copy mode: true copies from a
                            ' template record using parameters 2 to 4, otherwise the current
                            ' record is copied.
                            If Utilities.Conversion.ToBoolean(func.FunctionCallParameter1) Then
                                Return CopyDataFromTemplateRecord(func.FunctionCallParameter2, func.FunctionCallParameter3, func.FunctionCallParameter4)
                            Else
                                Return CopyRecord()
                            End If

                        Case RealTimeData.Common.Enumerations.FunctionCallType.Edit
                            ' The Edit call type is refused: it is only logged as a warning and
                            ' returns False.
                            TraceLog.Logger.LogWarning(My.Resources.Resources.FunctionEditNotAllowed)
                            Return False
                        Case RealTimeData.Common.Enumerations.FunctionCallType.DataServiceExecute
                            Return DataServiceExecute(sender, func, parameters, Nothing)

                        Case RealTimeData.Common.Enumerations.FunctionCallType.AppServiceExecute
                            ' Keyboard focus is captured before the service call and restored
                            ' afterwards, because the call may move focus elsewhere. The
                            ' valuesChanged output is discarded here.
                            Dim focused As UIElement = TryCast(Keyboard.FocusedElement, UIElement)
                            Dim success = Me.AppServiceExecute(sender, func, parameters, Nothing, False)
                            SetFocusToPresenter(focused)
                            Return success

                        Case RealTimeData.Common.Enumerations.FunctionCallType.AppLibraryExecute
                            Dim [focus] As UIElement = TryCast(Keyboard.FocusedElement, UIElement)

                            Dim result = Me.AppLibraryExecute(sender, func, parameters, Nothing)

                            SetFocusToPresenter([focus])

                            Return result
                        Case RealTimeData.Common.Enumerations.FunctionCallType.ExecuteMacro
                            Dim cancelWithoutErrorText As Boolean = False
                            ' The macro reports cancellation through the ByRef flag, and that flag
                            ' alone decides the result; cancelling returns False without setting
                            ' cancelMessage.
                            ExecuteMacro(func.ExecuteMacro, "Function: " & func.Name, cancelWithoutErrorText)
                            Return Not cancelWithoutErrorText
                        Case Else
                            ' In the IsDataEditStammdaten case, the output functions Print, ToCsv,
                            ' ToPdf and ToMail go to the navigation part, and return False when
                            ' there is none.
                            If IsDataEditStammdaten AndAlso (func.Name = "Print" OrElse func.Name = "ToCsv" OrElse func.Name = "ToPdf" OrElse func.Name = "ToMail") Then
                                If Not Me.NavigationPartControl Is Nothing Then
                                    Return Me.NavigationPartControl.ExecuteMenuFunction(func.Name)
                                End If
                                Return False
                            End If
                            ' The same $Parent delegation as in the name-based overload, repeated
                            ' here because functions passed in as objects never go through that
                            ' check.
                            If (Not func.ActivationDefinedByFunction Is Nothing AndAlso func.ActivationDefinedByFunction.StartsWith("$Parent", StringComparison.Ordinal) AndAlso Not ParentDataFieldViewModel Is Nothing AndAlso Not ParentDataFieldViewModel.ParentViewModel Is Nothing) Then
                                Return ParentDataFieldViewModel.ParentViewModel.ExecuteFunction(Me, func.Name, parameters, isUserCalled, cancelMessage, returnException)
                            Else
                                ' Any other call type goes to the application function manager
                                ' together with the current key rows and callbacks for field
                                ' values and the primary key name. A list refresh is requested
                                ' afterwards when the function asks for it.
                                Dim functionResult As Object = DirectCast(Presenter, DataEditPartControl).AppFunctionManager.CallApplicationFunction(func, Metadata.ConfigurationId, Nothing, Nothing, Nothing, GetKeyFieldValueRowList, Nothing, AddressOf GetFieldValueInfos, AddressOf GetPrimaryKeyFieldName, 0)
                                If func.FunctionCall.RefreshAutomatically Then
                                    Me.ShouldRefreshList(True)
                                End If

                                ' A Boolean result is returned as it is. Other values go through
                                ' CBool, and a value it cannot convert, such as non-numeric text,
                                ' counts as success.
                                If TypeOf functionResult Is Boolean Then
                                    Return CBool(functionResult)
                                Else
                                    Try
                                        Return CBool(functionResult)
                                    Catch
                                        Return True
                                    End Try

                                End If
                            End If
                    End Select
                End If
            Catch ex As Exception
                ' The message names the function's title and name when func is known. The
                ' exception is handed back rather than shown, leaving display to the caller, as
                ' ExecuteMenuFunction does.
                If Not func Is Nothing Then
                    cancelMessage = My.Resources.Resources.ErrorOnExecuteFunctionNameFormat(func.Title, func.Name)
                Else
                    cancelMessage = My.Resources.Resources.ErrorOnExecuteFunction
                End If
                returnException = ex
                TraceLog.Logger.LogError(ex, "ExecuteFunction")
            Finally
                Me.RaiseUnlockScreen()
                ' Presenter is checked here only, because the Finally also runs after failures
                ' that happen early.
                If Not Me.Presenter Is Nothing Then
                    Me.Presenter.BusyDecrement()
                End If
            End Try

        End Function

        ''' <summary>
        ''' Stops with a user-friendly error when no record is loaded. Otherwise it links a new
        ''' stack item to childStackItem, so nested callers form a chain that DataServiceExecuted
        ''' unwinds later.
        ''' </summary>
        Friend Function DataServiceExecute(sender As Object, func As [Function], parameters As NamedParameters, childStackItem As ServiceStackItem) As Boolean Implements IDataServiceProvider.DataServiceExecute

            If Model Is Nothing Then
                Throw New UserFriendlyClientException(My.Resources.Resources.NoDataSelected, My.Resources.Resources.NoDataSelected, "Model is Nothing", Presenter.GetSpecificAppContext)
            End If

            Dim stackItem As New ServiceStackItem(Me, "", func.FunctionCallParameter2, childStackItem, ServiceCallerType.DataService, func.FunctionCallParameter1)

            Dim param = ReadRequestModel(stackItem)

            ' A nested view model passes the request to its parent data field, or else to its
            ' parent part, so only the view model with neither provider sends the service request.
            Dim provider As IDataServiceProvider = ParentDataFieldViewModel
            If provider Is Nothing Then
                provider = TryCast(ParentPartViewModel, IDataServiceProvider)
            End If
            If Not provider Is Nothing Then
                Return provider.DataServiceExecute(sender, func, parameters, stackItem)
            Else
                Dim appContext As ApplicationContext = Me.Presenter.GetSpecificAppContext
                Dim req As New DataServiceExecuteRequest
                req.MethodName = func.FunctionCallParameter1
                req.ResourceName = Me.Metadata.DataFullName
                req.Data = param
                ' The function's own named parameters are appended to the collection the caller
                ' passed in, or to a new one if none was given.
                If parameters Is Nothing Then
                    parameters = New NamedParameters
                End If
                For Each nparam In func.GetNamedParametersForFunctionCall
                    parameters.Add(nparam)
                Next
                req.NamedParameters = parameters

                ' FunctionCallParameter3 holds name/macro-expression pairs. Each expression is
                ' solved against the current data, and the value is rebuilt as "name:=result"
                ' pairs joined by ";". For example, two pairs A and B whose expressions solve to
                ' "1" and "x" become "A:=1;B:=x". The names come from a dictionary, so the Add
                ' below cannot meet a duplicate.
                Dim nparam3 As NamedParameter = req.NamedParameters.TryGetItem("FunctionCallParameter3")
                If Not nparam3 Is Nothing Then
                    Dim nameValueList As Dictionary(Of String, String) = Utilities.SeparatedListParser.ParseNameMacroExpressionList(nparam3.Value)
                    Dim functionValues As New Dictionary(Of String, String)
                    Dim nvp As KeyValuePair(Of String, String) = Nothing
                    nparam3.Value = ""
                    If (Not nameValueList Is Nothing) Then
                        For Each nvp In nameValueList
                            Dim args As New [Shared].MacroHandlerExpressionEventArgs(nvp.Value, "FunctionCallParameter3, Name= " & nvp.Key & ", von Funktion '" & func.Name & "'")
                            MacroHandlerSolveExpression(sender, args)
                            functionValues.Add(nvp.Key, args.ResultString)
                        Next
                    End If

                    For Each nvp In functionValues
                        If (nparam3.Value.Length > 0) Then
                            nparam3.Value &= ";"
                        End If
                        nparam3.Value &= nvp.Key & ":=" & nvp.Value
                    Next
                End If

                Dim resp As DataServiceExecuteResponse = PartHelper.ExecuteDataService(req, appContext)
                Dim messages As DataActionResultMessages = resp.Messages
                ' The stored copy response is cleared before each call, so only a failure during
                ' this call with the copy dialog open leaves one behind.
                _copyDataResponse = Nothing

                ' A successful response with data is written into the stack item and then applied
                ' by DataServiceExecuted. A successful response without data reaches the end of
                ' the function and returns False.
                If resp.Success Then
                    If Not resp.Data Is Nothing Then
                        stackItem.SetResponseModel(resp.Data)
                        Return DataServiceExecuted(messages, stackItem)
                    End If
                Else
                    ' While the copy dialog is open, the failed response is kept for that dialog
                    ' instead of shown. Otherwise old failures are removed when the response data
                    ' asks for it, and the server messages are then shown.
                    If _isCopyDialogOpen Then
                        _copyDataResponse = resp
                    Else
                        If CheckClearOldMesssages(resp.Data) Then
                            RemoveFailuresExceptForFields()
                        End If
                        ShowServerError(messages)
                    End If
                    Return False
                End If
            End If
        End Function

        ''' <summary>
        ''' Reads the response into this level's model. For the NurFelder and Ignorieren write
        ''' options it passes the child's part of the response, found by the child's property name,
        ''' down to the child's caller. The result comes only from that child call; otherwise it is
        ''' True.
        ''' </summary>
        Public Function DataServiceExecuted(messages As DataActionResultMessages, stackItem As ServiceStackItem) As Boolean Implements IDataServiceProvider.DataServiceExecuted
            Dim success As Boolean = True
            ReadResponseModel(stackItem)

            If stackItem.WriteOption = ServiceStackItem.WriteOptions.NurFelder OrElse stackItem.WriteOption = ServiceStackItem.WriteOptions.Ignorieren Then
                If Not stackItem.Child Is Nothing Then
                    stackItem.Child.SetResponseModel(stackItem.ResponseModel.GetChild(stackItem.Child.PropertyName))

                    Dim callerProvider As IDataServiceProvider = TryCast(stackItem.Child.Caller, IDataServiceProvider)
                    If Not callerProvider Is Nothing Then
                        success = callerProvider.DataServiceExecuted(messages, stackItem.Child)
                    End If
                End If
            End If

            ' Only a view model without a parent part provider refreshes the dialog here. Neu
            ' switches to Create and loads the data fresh, and any other option reloads the data
            ' in place.
            Dim provider As IDataServiceProvider = TryCast(ParentPartViewModel, IDataServiceProvider)
            If provider Is Nothing Then
                If stackItem.WriteOption = ServiceStackItem.WriteOptions.Neu Then
                    Me.State = DialogState.Create
                    Me.LoadData(messages, stackItem.GetCallerInfo)
                    Me.SetFirstFocus()
                Else
                    Dim req As Boolean
                    Dim rfal As Boolean

                    ' Asks the model whether the dialog must become dirty or clean before
                    ' reloading. The reload's third argument is True only when neither was
                    ' requested, and the requested flag is set afterwards, so it decides the final
                    ' dirty state.
                    req = Me.RequireDirtyTrue(Me.Model)
                    rfal = Me.RequireDirtyFalse(Me.Model)
                    CheckSetFocusToTables(Me.Model) 'Fachlich doppelte Zeile geht zum Eingabefeld...

                    ReLoadData(messages, CheckClearOldMesssages(Me.Model), Not (req Or rfal), stackItem.GetCallerInfo)

                    If req Then
                        Me.IsDialogDirty = True
                    ElseIf rfal Then
                        Me.IsDialogDirty = False
                    End If
                    ' The temporary-saved flag is only synced when the model carries an
                    ' IsTemporarySaved field.
                    If Me.Model.ContainsField("IsTemporarySaved") Then
                        Me.IsDialogTemporarySaved = CBool(Me.Model("IsTemporarySaved"))
                    End If
                End If
            End If

            Return success
        End Function

        ''' <summary>
        ''' Sends a clone of the request model to the host's application library. The clone is then
        ''' used as the result, so the library's changes come back through it. This method does not
        ''' pass the call to a parent provider.
        ''' </summary>
        Public Function AppLibraryExecute(sender As Object, func As [Function], parameters As NamedParameters, childStackItem As ServiceStackItem) As Boolean Implements IAppLibraryProvider.AppLibraryExecute

            If Model Is Nothing Then
                Throw New UserFriendlyClientException(My.Resources.Resources.NoDataSelected, My.Resources.Resources.NoDataSelected, "Model is Nothing", Presenter.GetSpecificAppContext)
            End If

            Dim stackItem As New ServiceStackItem(Me, "", func.FunctionCallParameter4, childStackItem, ServiceCallerType.AppLibraryService, func.FunctionCallParameter3)

            Dim requestModel = ReadRequestModel(stackItem)
            Dim errorText As String = ""
            Dim clonedModel As DataContainer = Nothing
            Dim macroHandler As MacroHandler = Nothing
            Dim macroVars As Object = Nothing
            clonedModel = CType(requestModel.Clone, DataContainer)
            Dim outputParameters As New Dictionary(Of String, Object)
            ' The sender is recognised by its runtime type name "MacroHandler". Its typed temp
            ' variables go out under "makroVariablen" and are written back afterwards, so the
            ' library can read and change macro variables.
            If Not sender Is Nothing AndAlso sender.GetType.Name = "MacroHandler" Then
                macroHandler = DirectCast(sender, MacroHandler)
                macroVars = macroHandler.GetTempVarsTyped
                outputParameters.Add("makroVariablen", macroVars)
            End If

            Dim resp As String = Me._presenter.Host.CallApplicationLibrary(func, clonedModel, Me.ResolveParameter5(sender, func), outputParameters)
            ' An empty response or "0" means success; any other text is treated as the error
            ' message.
            If Not String.IsNullOrEmpty(resp) AndAlso resp <> "0" Then
                errorText = resp
            End If
            If Not sender Is Nothing AndAlso sender.GetType.Name = "MacroHandler" Then
                If Not outputParameters Is Nothing AndAlso outputParameters.ContainsKey("makroVariablen") Then
                    macroHandler.SetTempVarsTyped(TryCast(outputParameters("makroVariablen"), Dictionary(Of String, Object)))
                End If
            End If
            Dim result As DataContainer = clonedModel

            Dim messages As New DataActionResultMessages

            ' On either error path the messages are shown and execution reaches the end of the
            ' function, which returns the Boolean default False.
            If result Is Nothing Then
                messages.Add(New DataActionResultMessage With {.Severity = DataActionResultMessageSeverity.Error, .Message = My.Resources.Resources.NoDataAvailable})
                Me.ShowServerError(messages)
            ElseIf Not String.IsNullOrEmpty(errorText) Then
                messages.Add(New DataActionResultMessage With {.Severity = DataActionResultMessageSeverity.Error, .Message = errorText})
                Me.ShowServerError(messages)
            Else
                stackItem.SetResponseModel(result)
                Return AppLibraryExecuted(messages, stackItem)
            End If
        End Function

        ''' <summary>
        ''' Loads fresh data in Create state for Neu; any other option reloads in place with old
        ''' messages kept and the third flag set. It always returns True.
        ''' </summary>
        Public Function AppLibraryExecuted(messages As DataActionResultMessages, stackItem As ServiceStackItem) As Boolean Implements IAppLibraryProvider.AppLibraryExecuted

            ReadResponseModel(stackItem)

            If stackItem.WriteOption = ServiceStackItem.WriteOptions.Neu Then
                Me.State = DialogState.Create
                Me.LoadData(messages, stackItem.GetCallerInfo)
            Else
                Me.ReLoadData(messages, False, True, stackItem.GetCallerInfo)
                If Me.Model.ContainsField("IsTemporarySaved") Then
                    Me.IsDialogTemporarySaved = CBool(Me.Model("IsTemporarySaved"))
                End If
            End If

            Return True
        End Function

        Public Function AppServiceExecute(sender As Object, func As [Function], parameters As NamedParameters, childStackItem As ServiceStackItem, ByRef valuesChanged As Boolean) As Boolean Implements IAppServiceProvider.AppServiceExecute
            ' A new GUID gives per-call keys such as "<guid>.trans" and "<guid>.msg" for temporary
            ' storage. The Finally block removes both, so nothing from one call stays behind for
            ' another.
            Dim transactionId = System.Guid.NewGuid.ToString
            Dim transKey = transactionId + ".trans"
            Dim msgKey = transactionId + ".msg"

            Try

                valuesChanged = False

                If Model Is Nothing Then
                    Throw New UserFriendlyClientException(My.Resources.Resources.NoDataSelected, My.Resources.Resources.NoDataSelected, "Model is Nothing", Presenter.GetSpecificAppContext)
                End If

                Dim stackItem As New ServiceStackItem(Me, "", func.FunctionCallParameter2, childStackItem, ServiceCallerType.AppService, func.FunctionCallParameter3)

                Dim param = ReadRequestModel(stackItem)

                Dim provider As IAppServiceProvider = ParentDataFieldViewModel
                If provider Is Nothing Then
                    provider = TryCast(ParentPartViewModel, IAppServiceProvider)
                End If
                If Not provider Is Nothing Then
                    Dim multiEdit As DataFieldMultiEditViewModel = Nothing
                    Dim selectionUUID As String = String.Empty
                    ' Inside a multi-edit parent, the UUID of the first selected row is
                    ' remembered. If the parent's execution leaves the selection empty, that row
                    ' is selected again by UUID. A reported change of values marks this dialog
                    ' dirty.
                    If Not ParentDataFieldViewModel Is Nothing Then
                        multiEdit = ParentDataFieldViewModel
                        selectionUUID = multiEdit.SelectedItems(0).UuidValue
                    End If
                    Dim success As Boolean = provider.AppServiceExecute(sender, func, parameters, stackItem, valuesChanged)
                    If Not multiEdit Is Nothing Then
                        If valuesChanged Then
                            IsDialogDirty = True
                        End If
                        If multiEdit.SelectedItems.Count = 0 Then
                            multiEdit.SelectedItems.Add(multiEdit.GetRowVmByUuid(selectionUUID))
                        End If
                    End If
                    Return success
                Else
                    Dim errorText As String = ""
                    Dim resultModel As DataContainer = Nothing

                    ' The helpers need the DataEditPartControl presenter; with any other presenter
                    ' the call returns False without contacting a service.
                    Dim dataEditPresenter = TryCast(Me.Presenter, DataEditPartControl)
                    If dataEditPresenter Is Nothing Then
                        Return False
                    End If

                    ' The hook name, compared case-insensitively, picks the helper: "Erfassung"
                    ' and "Buchungserfassung" use the Erfassung path, and everything else uses the
                    ' Stammdaten path. Both get the transaction key and return the result model,
                    ' error text and valuesChanged.
                    If "Erfassung".Equals(Me.Metadata.HookName, StringComparison.InvariantCultureIgnoreCase) OrElse "Buchungserfassung".Equals(Me.Metadata.HookName, StringComparison.InvariantCultureIgnoreCase) Then
                        resultModel = AppServiceExecuteErfassung(sender, func, transKey, param, dataEditPresenter, errorText, valuesChanged)
                    Else
                        resultModel = AppServiceExecuteStammdaten(sender, func, transKey, param, dataEditPresenter, errorText, valuesChanged)
                    End If

                    Dim messages As New DataActionResultMessages

                    If resultModel Is Nothing Then
                        messages.Add(New DataActionResultMessage With {.Severity = DataActionResultMessageSeverity.Error, .Message = My.Resources.Resources.NoDataAvailable})
                        ShowServerError(messages)
                    ElseIf Not String.IsNullOrEmpty(errorText) Then
                        messages.Add(New DataActionResultMessage With {.Severity = DataActionResultMessageSeverity.Error, .Message = errorText})
                        ShowServerError(messages)
                    Else
                        stackItem.SetResponseModel(resultModel)

                        ' The local message list is replaced by what temporary storage holds under
                        ' msgKey, and TryCast gives Nothing when nothing of that type is stored
                        ' there.
                        messages = TryCast(TempStorage.Get(msgKey), DataActionResultMessages)

                        Return AppServiceExecuted(messages, stackItem)
                    End If
                End If

            Finally
                TempStorage.Remove(transKey)
                TempStorage.Remove(msgKey)
            End Try
        End Function

    End Class

End Namespace
