' Launches application-service calls from a data-edit view model, merges what they return into its
' model, and collects the resulting messages for the failure popups. Each launch function follows
' the same round trip: it stores data in the temp storage under a transfer key, formats a call
' string, runs it through the part control's AppFunctionManager, and reads the answer back from
' the same key. AppServiceExecuted applies a response according to the stack item's write option
' and hands nested child items to their own callers. Only a view model without an
' IAppServiceProvider parent reloads its own dialog. Messages are turned into dialog, row or field
' error items, and a one-shot three-second DispatcherTimer closes the failure popup.
Imports System.Globalization
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports Renlarex.Core.Data
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Imports Renlarex.Shared.ControlCenter.SDataClient
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Exceptions
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports System.IO
Imports System.Text
Imports System.Xml
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Core.Logging

Namespace PartControls.DataEdit.View

    ''' ################################################################################################################################################################################################
    ''' <summary>
    ''' ViewModel of a DataEditPart.
    ''' </summary>
    ''' ################################################################################################################################################################################################
    Partial Friend Class DataEditPartViewModel
        Inherits PartViewModelBase
        Implements IDataServiceProvider, IAppServiceProvider, IAppLibraryProvider

#Region "ViewModel-Properties (Alphabetical)"

#End Region

#Region "Service-Launch Erfassung"

        ''' <summary>
        ''' Startet den auszuführenden Function-Aufruf des Erfassungs-Services. 
        ''' </summary>
        Private Function AppServiceExecuteErfassung(sender As Object,
                                                    func As [Function],
                                                    transferKey As String,
                                                    currentModel As Row,
                                                    partControl As DataEditPartControl,
                                                    ByRef cancelMessage As String,
                                                    ByRef valuesChanged As Boolean) As DataContainer

            ' Reset first so the caller only sees a cancel text when the service actually returns
            ' one.
            cancelMessage = ""
            ' Aktuelles Datenmodell der Maske in Temp-Storage legen
            Utilities.TempStorage.Set(transferKey, currentModel)

            ' Funktionsaufruf mit Parameter023: Dokumentname, Transferkey und Startroutine 
            Dim appServiceCall As String = String.Format(CultureInfo.InvariantCulture,
                                                "gsAppServiceCall(""{0}"",""{1}"",""{2}"")",
                                                func.FunctionCallParameter1,
                                                transferKey, ResolveParameter3(sender, func))
            ' The service answers with a string. Empty or "0" counts as success, and any other
            ' text becomes the cancel message; for example, a result of "Abbruch" sets
            ' cancelMessage to "Abbruch".
            Dim result = CStr(partControl.AppFunctionManager.CallApplicationFunction(appServiceCall, func))
            If Not String.IsNullOrEmpty(result) AndAlso result <> "0" Then
                cancelMessage = result
            End If

            'Aktualisieren des DataModels
            Dim outputpart As DataContainer = TryCast(Utilities.TempStorage.Get(transferKey), DataContainer)

            ' If nothing, or something other than a DataContainer, was left under the key,
            ' valuesChanged keeps the caller's value and Nothing is returned. Otherwise the
            ' container must hold an "IsDirty" field, or the indexer/CBool fails.
            If Not outputpart Is Nothing Then
                'DirtyFlag merken
                valuesChanged = CBool(outputpart("IsDirty"))
            End If

            ' The container read back from temp storage is returned, not the row that was passed
            ' in.
            Return outputpart
        End Function

#End Region

#Region "Service-Launch ""Stammdaten"""

        ''' <summary>
        ''' Unlike the Erfassung path, this sends the model to the service as an XML payload string
        ''' and rebuilds a DataContainer from the (possibly replaced) XML afterwards.
        ''' </summary>
        Private Function AppServiceExecuteStammdaten(sender As Object,
                                                     func As [Function],
                                                     transferKey As String,
                                                     currentModel As Row,
                                                     partControl As DataEditPartControl,
                                                     ByRef cancelMessage As String,
                                                     ByRef valuesChanged As Boolean) As DataContainer


            ' Reset so that only a non-"0", non-empty service result produces a cancel message.
            cancelMessage = ""

            Dim ret = CoreFactory.GetCore
            ' DirectCast throws if the core is not a ClientCore; the XML conversion methods used
            ' below are taken from it.
            Dim clientCore = DirectCast(ret, ClientCore)


            ' Aktuelles Datenmodell der Maske in Temp-Storage legen
            'NEU: Geänderte Werte aus dem MacroStore
            Metadata.Fields.ForEach(Sub(field) If field.IsLocal Then field.Value = currentModel(field.CustomName))

            ' Serializes the current row under the data's full name; the XML is later edited in
            ' place and converted back at the end of the method.
            Dim xml = clientCore.DataContainerToXML(currentModel, Metadata.DataFullName)

            ' The stream is rewound so that ReadToEnd reads the whole document no matter where
            ' serialization left the position.
            xml.Seek(0, SeekOrigin.Begin)
            Dim xmlString = New StreamReader(xml).ReadToEnd()
            ' kurzes Einlesen des Retrurns mit XElement, um zu prüfen,
            ' ob sich die Payload geändert hat

            Dim xeReturns As XElement
            Dim xmlSR As New XmlTextReader(New StringReader(xmlString))
            ' The XML is parsed into an element tree so the payload node can be located and later
            ' swapped out.
            xeReturns = XElement.Load(xmlSR)

            ' The outer payload element is kept so its content can be replaced; the inner one is
            ' only a copy used for comparison.
            Dim xeNodePayload As XElement = Nothing
            Dim xeNodeInnerPayload As XElement = Nothing

            ' Descendants are visited in document order, and the first element whose local name is
            ' "payload" wins; namespaces are ignored. The serialized XML must contain such an
            ' element whose first node is an element, otherwise xeNodeInnerPayload stays Nothing
            ' and the ToString call below fails.
            For Each xe As XElement In xeReturns.Descendants
                If xe.Name.LocalName = "payload" Then
                    xeNodePayload = xe
                    ' Copies the payload's first child node, so later changes to the tree do not
                    ' alter the "before" snapshot.
                    xeNodeInnerPayload = New XElement(xe.Nodes(0))
                    Exit For
                End If
            Next

            ' Erstmal die reine Datengleichheit prüfen

            Dim xmlBefore = xeNodeInnerPayload.ToString()

            ' Aufruf aus Makro?
            Dim _MacroHandler As MacroHandler = Nothing

            ' The key holds the inner payload as an XML string; after the call, whatever string
            ' sits under the same key is compared with this one.
            Utilities.TempStorage.Set(transferKey, xmlBefore)
            ' Prüfen, ob der Aufruf aus Macrointerpret stammt
            If (Not sender Is Nothing) Then
                ' The caller is recognised by the short name of its runtime type. Its temp
                ' variables are parked beside the key as XML and restored after a successful call.
                If sender.GetType().Name = "MacroHandler" Then
                    _MacroHandler = DirectCast(sender, MacroHandler)
                    Utilities.TempStorage.SetNamedValue(transferKey, "MacroVars", _MacroHandler.GetTempVarsAsXMLString())
                End If
            End If

            ' Funktionsaufruf mit Parameter023: DokumentOderGruppenName, payload, Transferkey und Startroutine 
            Dim appServiceCall As String = String.Format(CultureInfo.InvariantCulture,
                                                "gsAppServiceCallGeneric(""{0}"",""{1}"",""{2}"",""{3}"")",
                                                Metadata.DataFullName,
                                                func.FunctionCallParameter1,
                                                transferKey,
                                                ResolveParameter3(sender, func))
            ' There are three outcomes. "0" means nothing is read back and the macro variables are
            ' not restored. Any other non-empty text becomes the cancel message. Only an empty
            ' result leads to the comparison and the reload.
            Dim result = CStr(partControl.AppFunctionManager.CallApplicationFunction(appServiceCall, func))
            If result = "0" Then
                ' nix
            ElseIf Not String.IsNullOrEmpty(result) Then
                ' On a cancel the payload is left untouched, but a container is still rebuilt and
                ' returned at the end.
                cancelMessage = result
            Else
                ' Könnte sein, daß irgendeine Maske geändert wurde
                'Aktualisieren des DataModels
                Dim xmlAfter = TryCast(Utilities.TempStorage.Get(transferKey), String)
                ' Erstmal die reine Datengleichheit prüfen
                If xmlAfter <> xmlBefore Then
                    'anlesen einer Response-Message - unter Stamdatenrückgabe, payload - innerPayload
                    ' Vorletzte Stufe raus
                    xeNodePayload.Descendants.FirstOrDefault().Remove()

                    ' The first descendant of the payload has just been removed; the returned XML
                    ' string is turned into a UTF-8 stream so XElement.Load can parse it.
                    Dim ms As New MemoryStream()
                    Dim bytes As Byte() = Encoding.UTF8.GetBytes(xmlAfter)
                    ms.Write(bytes, 0, bytes.Length)
                    ms.Seek(0, SeekOrigin.Begin)
                    ' jetzt anhängen
                    Dim xeReload As XElement = XElement.Load(ms)
                    ' The parsed response takes the removed element's place as the payload's first
                    ' child.
                    xeNodePayload.AddFirst(xeReload)

                    ' valuesChanged is set only when the strings differ; identical XML leaves the
                    ' caller's value as it was.
                    valuesChanged = True
                End If

                'MacroVars Kontext zurückholen
                If Not _MacroHandler Is Nothing Then
                    Dim tempVars = TryCast(Utilities.TempStorage.GetNamdedValue(transferKey, "MacroVars"), String)
                    ' Writes the macro handler's temp variables back from the string stored under
                    ' the key, so changes made during the service call reach the macro.
                    _MacroHandler.SetTempVarsFromXMLString(tempVars)
                End If

            End If
            ' Every branch ends here, so the caller always gets a fresh container built from the
            ' whole document, whether or not the payload was replaced.
            Return clientCore.DataContainerFromXML(xeReturns.ToString(), Metadata.DataFullName)



        End Function

#End Region

#Region "ResolveFunctionParameter"

        ''' <summary>
        ''' Sucht nach gültigen IFTE-Ausdrücken für Parameter3
        ''' </summary>
        ''' <remarks>
        ''' Worumgeht es hier konkret?
        ''' Funktionsparameter aus der Lochkarte können die Makrosprache verwenden. Das aptt zum Datenmodell
        '''                     MakroHandlerSolveExpression
        ''' </remarks>
        Private Function ResolveParameter3(sender As Object, func As [Function]) As String

            ' The parameter text is evaluated as a macro expression. The description names the
            ' function so that messages from the evaluation can point to it.
            Dim solve = New MacroHandlerExpressionEventArgs(func.FunctionCallParameter3,
                          "FunctionCallParameter3 von Funktion '" & func.Name & "'")
            ' The original sender is passed through, so the expression is solved in the same
            ' context that started the call.
            MacroHandlerSolveExpression(sender, solve)
            ' The result is put into the quoted call string unchanged.
            Return solve.ResultString

        End Function

        ''' <summary>
        ''' Sucht nach gültigen IFTE-Ausdrücken für Parameter5
        ''' </summary>
        ''' <remarks>
        ''' Verarbeitung auf ResolveParameter3 zurückgeführt
        ''' </remarks>
        Private Function ResolveParameter5(sender As Object, func As [Function]) As String

            ' Same evaluation as ResolveParameter3, applied to FunctionCallParameter5.
            Dim solve = New MacroHandlerExpressionEventArgs(func.FunctionCallParameter5,
                          "FunctionCallParameter5 von Funktion '" & func.Name & "'")
            MacroHandlerSolveExpression(sender, solve)
            ' Returns whatever the macro evaluation left in ResultString.
            Return solve.ResultString

        End Function

#End Region

#Region "Daten aufbereiten, Antwort verarbeiten etc."

        ''' <summary>
        ''' Runs after a service returns. The response is first merged into Model, then nested
        ''' children are handled, and finally, if this is the top-level view model, the dialog is
        ''' reloaded.
        ''' </summary>
        Public Function AppServiceExecuted(messages As DataActionResultMessages, stackItem As ServiceStackItem) As Boolean Implements IAppServiceProvider.AppServiceExecuted

            ' Stays True unless a child caller reports failure.
            Dim result = True

            ' Must run before the child handling, because the child's part is read from
            ' stackItem.ResponseModel.
            ReadResponseModel(stackItem)

            ' Bei Optionen NurFelder oder keine Rückgabe existiert keine Dialogeneulaltestration
            If stackItem.WriteOption = ServiceStackItem.WriteOptions.NurFelder OrElse
               stackItem.WriteOption = ServiceStackItem.WriteOptions.Ignorieren Then
                ' Only with NurFelder or Ignorieren is the child part of the response passed on,
                ' by the child's property name, for its own caller to process recursively.
                If stackItem.Child IsNot Nothing Then
                    stackItem.Child.SetResponseModel(stackItem.ResponseModel.GetChild(stackItem.Child.PropertyName))
                    Dim iasp = TryCast(stackItem.Child.Caller, IAppServiceProvider)
                    If iasp IsNot Nothing Then
                        ' The child's return value becomes this method's result.
                        result = iasp.AppServiceExecuted(messages, stackItem.Child)
                    End If
                End If
            End If

            ' A view model nested under an IAppServiceProvider parent does not reload itself here.
            Dim parent = TryCast(ParentPartViewModel, IAppServiceProvider)
            If parent Is Nothing Then
                ' A Neu response puts the dialog into create state and loads it as new data.
                If stackItem.WriteOption = ServiceStackItem.WriteOptions.Neu Then
                    State = DialogState.Create
                    LoadData(messages, stackItem.GetCallerInfo())
                Else
                    ' Both flags are taken from Model before the reload. ReLoadData is told to
                    ' manage the dirty state itself only when the model demands neither, and
                    ' afterwards the model's demand wins. For example, if the model requires
                    ' dirty, the fourth argument is False and IsDialogDirty then becomes True.
                    Dim modelRequireSetDirty = RequireDirtyTrue(Model)
                    Dim modelRequireClearDirty = RequireDirtyFalse(Model)

                    CheckSetFocusToTables(Model)

                    ReLoadData(messages, CheckClearOldMesssages(Model), Not (modelRequireSetDirty Or modelRequireClearDirty), stackItem.GetCallerInfo())

                    'Currently only model defined dirty flag is supported
                    If modelRequireSetDirty Then
                        IsDialogDirty = True
                    ElseIf modelRequireClearDirty Then
                        IsDialogDirty = False
                    End If
                    ' The temporary-saved flag is taken only when the model carries that field.
                    If Model.ContainsField("IsTemporarySaved") Then
                        IsDialogTemporarySaved = CBool(Model("IsTemporarySaved"))
                    End If
                End If
            End If

            Return result

        End Function

        ''' <summary>
        ''' Builds the row sent to a service according to the stack item's read option, and stores
        ''' it on the stack item as well as returning it.
        ''' </summary>
        Private Function ReadRequestModel(stackItem As ServiceStackItem) As Row

            Dim requestRow As Row = Nothing
            ' Data-info flags are computed before the model is read or cloned.
            DataFields.ComputeDataInfoFlags()

            Select Case stackItem.ReadOption
                Case ServiceStackItem.ReadOptions.Vollstaendig
                    requestRow = New Row(CType(Model, IDataContainerElement))
                Case ServiceStackItem.ReadOptions.NurFelder
                    ' With NurFelder only field values are cloned, but a pending child's request
                    ' models are attached under its property name so nested calls still send their
                    ' data.
                    requestRow = New Row(CType(PartHelper.CloneFieldsOnly(Model), IDataContainerElement))
                    If stackItem.Child IsNot Nothing AndAlso stackItem.Child.RequestModels IsNot Nothing AndAlso
                       Not String.IsNullOrEmpty(stackItem.Child.PropertyName) Then
                        requestRow.SetChild(stackItem.Child.RequestModels, stackItem.Child.PropertyName)
                    End If
                ' Read options not listed leave requestRow Nothing, and Nothing is then stored on
                ' the stack item.
                Case ServiceStackItem.ReadOptions.FelderUndKinder
                    requestRow = New Row(CType(PartHelper.CloneFieldsAndChildren(Model), IDataContainerElement))
            End Select

            ' The dialog's dirty and temporary-saved states travel with the request as fields;
            ' AppServiceExecuted and the Erfassung path read them back from the response.
            If requestRow IsNot Nothing AndAlso DataFields IsNot Nothing Then
                requestRow("IsDirty") = IsDialogDirty
                requestRow("IsTemporarySaved") = IsDialogTemporarySaved
            End If

            stackItem.SetRequestModel(requestRow)
            Return requestRow

        End Function

        ''' <summary>
        ''' Merges a response into Model. Ersetzen and Neu swap the whole model reference, the copy
        ''' options overwrite only the named parts of the existing model, and Ignorieren leaves it
        ''' unchanged.
        ''' </summary>
        Private Sub ReadResponseModel(stackItem As ServiceStackItem)

            Select Case stackItem.WriteOption
                Case ServiceStackItem.WriteOptions.Ersetzen,
                     ServiceStackItem.WriteOptions.Neu
                    Model = stackItem.ResponseModel
                Case ServiceStackItem.WriteOptions.NurFelder
                    PartHelper.CopyFieldsOnly(stackItem.ResponseModel, Model)
                Case ServiceStackItem.WriteOptions.NurKinder
                    PartHelper.CopyChildrenOnly(stackItem.ResponseModel, Model)
                Case ServiceStackItem.WriteOptions.FelderUndKinder
                    PartHelper.CopyFieldsAndChildren(stackItem.ResponseModel, Model)
                Case ServiceStackItem.WriteOptions.Ignorieren
                    ' Nothing to do
            End Select

        End Sub

        ''' <summary>
        ''' Used as a callback for generic application function calls: it returns a field's simple
        ''' data type together with its invariant value as a single-element list.
        ''' </summary>
        Private Function GetFieldValueInfos(fieldName As String) As Tuple(Of DataTypeSimple, IEnumerable(Of String))
            Dim valueinfos As Tuple(Of DataTypeSimple, IEnumerable(Of String))

            Try
                Dim field = DataFields(fieldName)
                Dim simpleType = Conversion.DataTypeDataRecordToSimple(field.DataType)

                Dim values() As String = {field.ValueInvariant}
                valueinfos = New Tuple(Of DataTypeSimple, IEnumerable(Of String))(simpleType, values)
            Catch ex As Exception
                Throw New UserFriendlyClientException(String.Format(CultureInfo.CurrentCulture,
                                                                     "FieldName {0} nicht in DataEditPart {1} enthalten",
                                                                     fieldName, Metadata.Name), ex, Presenter.GetSpecificAppContext())
            End Try

            Return valueinfos
        End Function

        ''' <summary>
        ''' Delegates to the shared helper using this part's metadata.
        ''' </summary>
        Friend Function GetKeyFields() As List(Of String)
            Return PartHelperPublic.GetKeyFields(Metadata)
        End Function

        ''' <summary>
        ''' Delegates to the shared helper; index selects the key field.
        ''' </summary>
        Private Function GetPrimaryKeyFieldName(index As Integer) As String
            Return PartHelperPublic.GetPrimaryKeyFieldName(Metadata, index)
        End Function

        ''' <summary>
        ''' Runs a data-class menu function. Key values are first collected from the sender, then
        ''' the call is dispatched on the function call type.
        ''' </summary>
        Public Sub OnDataClassMenuClicked(sender As Object, e As EventArgs(Of [Function]))
            Dim keyValues As New KeyFieldValues
            Dim keyFieldValuesCollection As New List(Of KeyFieldValues)

            ' GenerateNewKey is ignored here and returns before anything else happens.
            If e.Value.Name = "GenerateNewKey" Then
                Return
            ElseIf TypeOf sender Is DataClassControl Then
                Dim classControl As DataClassControl = DirectCast(sender, DataClassControl)
                keyValues = PartHelperPublic.GetKeyFieldValues(DataFields, classControl.ViewModel)
                keyFieldValuesCollection.Add(keyValues)
            ElseIf TypeOf sender Is DataClassViewModel Then
                Dim classViewModel As DataClassViewModel = TryCast(sender, DataClassViewModel)
                ' For a class view model, Field1 fills key slot 0 and Field2, if present, fills
                ' slot 1.
                keyValues(0) = New KeyFieldValue(Conversion.DataTypeSimpleToExtended(Conversion.DataTypeDataRecordToSimple(classViewModel.Field1.DataType)),
                                          classViewModel.Field1.ValueInvariant)
                If classViewModel.Field2 IsNot Nothing Then
                    keyValues(1) = New KeyFieldValue(Conversion.DataTypeSimpleToExtended(Conversion.DataTypeDataRecordToSimple(classViewModel.Field2.DataType)),
                                          classViewModel.Field2.ValueInvariant)
                End If
                keyFieldValuesCollection.Add(keyValues)
            ElseIf TypeOf sender Is DataFieldViewModel Then
                Dim fieldViewModel As DataFieldViewModel = TryCast(sender, DataFieldViewModel)
                ' A single field view model supplies only key slot 0.
                keyValues(0) = New KeyFieldValue(Conversion.DataTypeSimpleToExtended(Conversion.DataTypeDataRecordToSimple(fieldViewModel.DataType)),
                                          fieldViewModel.ValueInvariant)
                keyFieldValuesCollection.Add(keyValues)
            End If

            ' Any other sender type leaves the collection empty, so nothing runs; the same happens
            ' when the function has no call.
            If keyFieldValuesCollection.Count > 0 AndAlso e.Value.FunctionCall IsNot Nothing Then

                Select Case e.Value.FunctionCall.Type
                    Case FunctionCallType.ApplicationMacroSimple
                        ' Dieser Path wird von den Gesamtmeldungen aufgerufen
                        Dim wasExecuted As Boolean = False
                        Dim caller = "Function: " & e.Value.Name

                        ' Macro exceptions are shown in the overall messages, so a failing macro
                        ' does not end this handler.
                        Try
                            ' When the context menu has a row selected, the macro runs on the
                            ' first selected row; otherwise it runs on this view model.
                            If ContextMenuManager.SelectedItems IsNot Nothing AndAlso ContextMenuManager.SelectedItems.Count > 0 Then
                                Dim selectedItem = TryCast(ContextMenuManager.SelectedItems(0), [Shared].Controls.DataFieldMultiEdit.RowViewModel)
                                If selectedItem IsNot Nothing Then
                                    selectedItem.ExecuteMacro(e.Value.ExecuteMacro, caller, wasExecuted)
                                Else
                                    ExecuteMacro(e.Value.ExecuteMacro, caller, wasExecuted)
                                End If
                            Else
                                ExecuteMacro(e.Value.ExecuteMacro, caller, wasExecuted)
                            End If
                        Catch ex As Exception
                            ' Exceptions are added to the overall messages as Fatal items instead
                            ' of propagating.
                            ShowException(ex)
                        End Try

                    Case FunctionCallType.AppService
                        ' An AppService call runs only when parameter 1 converts to True and
                        ' parameter 2 is not empty; otherwise the click does nothing.
                        If ConversionHelper.ToBoolean(e.Value.FunctionCallParameter1) AndAlso
                            Not String.IsNullOrEmpty(e.Value.FunctionCallParameter2) Then

                            ExecuteFunction(sender, e.Value, Nothing, True, String.Empty, Nothing)
                        End If

                    Case Else
                        ' Every other call type goes through the generic call with the collected
                        ' key values; GetFieldValueInfos lets the callee read field values.
                        DirectCast(Presenter, DataEditPartControl).AppFunctionManager.CallApplicationFunction(e.Value, Metadata.ConfigurationId,
                            Nothing, Nothing, Nothing, keyFieldValuesCollection, Nothing, AddressOf GetFieldValueInfos, Nothing, 0)
                End Select

            End If
        End Sub

        ''' <summary>
        ''' This and the three handlers below forward a sub-element's request, unchanged, to
        ''' ExecuteMacroFunction.
        ''' </summary>
        Public Sub OnCommitDataBySubElement(sender As Object, e As EventArgs(Of SaveDataRecordParameters))
            ExecuteMacroFunction(e.Value)
        End Sub

        Public Sub onDataServiceLoadBySubElement(sender As Object, e As EventArgs(Of LoadDataRecordParameters))
            ExecuteMacroFunction(e.Value)
        End Sub

        Public Sub OnExecuteErrorToMessageListBySubElement(sender As Object, e As EventArgs(Of ErrorToMessageListParameters))
            ExecuteMacroFunction(e.Value)
        End Sub

        Public Sub OnExecuteInfoToMessageListBySubElement(sender As Object, e As EventArgs(Of InfoToMessageListParameters))
            ExecuteMacroFunction(e.Value)
        End Sub


#End Region

#Region "Gesamtmeldungen"
        ''' <summary>
        ''' A timer is created only when none exists, so a second call before it fires does not
        ''' restart the countdown. Calls at 0 s and 2 s still close the popup at 3 s.
        ''' </summary>
        Private Sub StartFailurePopupTimer()
            If _failurePopupTimer Is Nothing Then
                _failurePopupTimer = New DispatcherTimer
                _failurePopupTimer.Interval = TimeSpan.FromSeconds(3)
                AddHandler _failurePopupTimer.Tick, AddressOf FailurePopupTimer_Tick
                _failurePopupTimer.Start()
            End If
        End Sub

        ''' <summary>
        ''' Stops the timer, detaches the handler and discards it, so the next start creates a fresh
        ''' timer.
        ''' </summary>
        Private Sub StopFailurePopupTimer()
            If _failurePopupTimer Is Nothing Then
                Return
            End If
            _failurePopupTimer.Stop()

            RemoveHandler _failurePopupTimer.Tick, AddressOf FailurePopupTimer_Tick
            _failurePopupTimer = Nothing
        End Sub

        ''' <summary>
        ''' The timer fires once: the tick discards it and closes the popup. The guard ignores a
        ''' tick that arrives after StopFailurePopupTimer.
        ''' </summary>
        Private Sub FailurePopupTimer_Tick(sender As System.Object, e As System.EventArgs)
            If _failurePopupTimer Is Nothing Then
                Return
            End If
            _failurePopupTimer.Stop()
            RemoveHandler _failurePopupTimer.Tick, AddressOf FailurePopupTimer_Tick
            _failurePopupTimer = Nothing
            OpenFailurePopup = False
        End Sub

        ''' <summary>
        ''' Returns True at the first item flagged IsError, and False when no such item exists,
        ''' including for an empty list.
        ''' </summary>
        Private Function HasValidationErrors() As Boolean
            For Each item In FailuresPopupVM.ErrorItems
                If Not item.IsError Then
                    Continue For
                End If
                Return True
            Next
            Return False
        End Function

        Private Sub RemoveFailures()
            ' For the Erfassung hook (compared case-insensitively), field errors are kept and only
            ' dialog-action and table-row items go; every other part clears the whole list.
            If "Erfassung".Equals(Metadata.HookName, StringComparison.InvariantCultureIgnoreCase) Then
                RemoveFailuresExceptForFields()
            Else
                FailuresPopupVM.ErrorItems.Clear()
            End If
        End Sub

        Private Sub RemoveFailuresExceptForFields()
            Dim itemsToRemove = New List(Of DialogErrorItem)()

            ' Items are collected first and removed in a second loop, so the list is not changed
            ' while it is being enumerated.
            For Each item In FailuresPopupVM.ErrorItems
                If item.Type = DialogErrorItemType.DialogAction Or item.Type = DialogErrorItemType.TableRow Then
                    itemsToRemove.Add(item)
                End If
            Next

            For Each item In itemsToRemove
                FailuresPopupVM.ErrorItems.Remove(item)
            Next
        End Sub

        ''' <summary>
        ''' Hier werden Makro-Nachrichten, die nicht per Macro.message.field hinzugefügt wurden, den Gesamtmeldungen angehängt
        ''' </summary>
        ''' <param name="message">MessageFields like message error</param>
        Public Overrides Sub HandleMacroErrorMessage(message As MessageFieldParameters)
            ' Always added with Error severity and without detail or field link, directly to the
            ' main popup list.
            FailuresPopupVM.ErrorItems.AddOnTop(
                DialogErrorItem.CreateDialogError(message.Message.MessageText, DataActionResultMessageSeverity.Error, ""))
        End Sub


        Public Sub ShowServerError(messages As DataActionResultMessages)
            If messages IsNot Nothing Then
                ' Messages are added from last to first, and each one goes on top. With A, B and C
                ' the list ends up as A, B, C from the top, the server's order.
                For i As Integer = messages.Count - 1 To 0 Step -1
                    With messages(i)
                        AddFailure(.Severity, .Message, .Context, .Detail)
                    End With
                Next
            End If
            ' The popup is opened only when there were messages; with none or Nothing it is
            ' closed.
            OpenFailurePopup = If(messages IsNot Nothing AndAlso messages.Count > 0, True, False)
        End Sub

        ''' <summary>
        ''' Zeigt eine Exception in den Gesamtmeldungen an.
        ''' </summary>
        ''' <param name="ex">Die anzuzeigende Exception</param>
        Private Sub AddFailure(ex As UserFriendlyClientException)
            ' Exceptions
            Dim msg As String = Nothing
            Dim detail As String = Nothing
            ' NormalException fills in the message and detail text; the item is always Fatal and
            ' goes straight to the main popup list.
            NormalException(ex, msg, detail)
            FailuresPopupVM.ErrorItems.AddOnTop(DialogErrorItem.CreateDialogError(msg, DataActionResultMessageSeverity.Fatal, detail))
            OpenFailurePopup = True
        End Sub

        Friend Sub AddFailure(severity As DataActionResultMessageSeverity, message As String, fieldnameRef As String, detailText As String)

            Dim errorItem As DialogErrorItem = Nothing

            ' Without a reference the message becomes a plain dialog error.
            If Not String.IsNullOrEmpty(fieldnameRef) Then
                Dim field As DataFieldViewModel

                Try
                    Dim subPartName = ""
                    Dim uid = ""
                    Dim fieldname = ""
                    Dim trackingModelFieldName = ""
                    field = Nothing
                    ' The reference is split into sub-part, uid, field name and tracking name, and
                    ' where possible the field view model is resolved.
                    ParseFieldnameRef(fieldnameRef, subPartName, "", uid, fieldname, trackingModelFieldName, field)
                    ' If the reference yields nothing usable, the message falls back to a
                    ' dialog-level error.
                    If String.IsNullOrEmpty(subPartName) AndAlso String.IsNullOrEmpty(uid) AndAlso String.IsNullOrEmpty(fieldname) AndAlso
                       String.IsNullOrEmpty(trackingModelFieldName) AndAlso field Is Nothing Then
                        errorItem = DialogErrorItem.CreateDialogError(message, severity, detailText)
                        Exit Try
                    End If
                    ' A reference without a field name points to a table row, identified by
                    ' sub-part and uid.
                    If String.IsNullOrEmpty(fieldname) Then
                        errorItem = DialogErrorItem.CreateRowError(subPartName, uid, message, severity, detailText)
                    Else
                        If field IsNot Nothing Then
                            ' Error and Fatal mark the field with an error message; every other
                            ' severity marks it with an info message.
                            If severity = DataActionResultMessageSeverity.[Error] _
                                Or severity = DataActionResultMessageSeverity.Fatal Then
                                field.SetErrorMessageAsync(message, detailText)
                            Else
                                field.SetInfoMessageAsync(message, detailText)
                            End If
                        End If
                        errorItem = DialogErrorItem.CreateFieldError(subPartName, uid, fieldname, trackingModelFieldName, message, severity, detailText)
                    End If
                Catch ex As Exception
                    ' A reference that cannot be parsed is logged as a warning, and the message is
                    ' still shown as a dialog error with a prefix.
                    TraceLog.Logger.LogWarning(ex.Message)
                    errorItem = DialogErrorItem.CreateDialogError("Ungültige Informationen in Meldung: " & message, severity, detailText)
                End Try
            Else
                errorItem = DialogErrorItem.CreateDialogError(message, severity, detailText)
            End If

            If errorItem IsNot Nothing Then
                AddErrorItemOnTop(errorItem)
            End If
        End Sub

        Private Sub AddErrorItemOnTop(item As DialogErrorItem)
            ' Info items go to the second popup when it exists; all other severities, and Info
            ' when there is no second popup, go to the main one.
            Dim itemsViewModel As FailuresPopupViewModel =
                    If(FailuresPopup2VM IsNot Nothing AndAlso item.Severity = DataActionResultMessageSeverity.Info,
                       FailuresPopup2VM,
                       FailuresPopupVM)

            itemsViewModel.ErrorItems.AddOnTop(item)
        End Sub

        Public Sub RemoveFailure(subPartName As String, uuid As String, fieldname As String)
            ' Removes only from the main popup list.
            FailuresPopupVM.ErrorItems.Remove(subPartName, uuid, fieldname)
        End Sub

        Protected Overrides Sub ShowErrorMessage(errorMessageIn As String)
            ' Shown as an Error without a field reference, so it becomes a dialog-level item.
            AddFailure(DataActionResultMessageSeverity.Error, errorMessageIn, "", "")
        End Sub

        ''' <summary>
        ''' Helper function.
        ''' </summary>
        ''' <param name="severity">The severity.</param>
        ''' <param name="message">The message.</param>
        ''' <param name="fieldnameRef">The field reference.</param>
        ''' <param name="detailText">The detail text.</param>
        Protected Overrides Sub ShowFailure(severity As DataActionResultMessageSeverity, message As String, fieldnameRef As String, detailText As String)
            ' Routes through AddFailure, so a field reference is resolved as described there.
            AddFailure(severity, message, fieldnameRef, detailText)
        End Sub

        Public Overrides Sub ShowException(ex As Exception)
            ' Exceptions
            Dim fEx As UserFriendlyClientException = TryCast(ex, UserFriendlyClientException)
            ' Exceptions of other types are wrapped; for a ServerInternalError that has an inner
            ' exception, the inner one is wrapped instead.
            If fEx Is Nothing Then
                ' Die Basis-Exception enthält manchmal die Meldung
                If TypeOf ex Is ServerInternalError And Not ex.InnerException Is Nothing Then
                    fEx = New UserFriendlyClientException(ex.InnerException, TryGetAppContext())
                End If
                If fEx Is Nothing Then
                    fEx = New UserFriendlyClientException(ex, TryGetAppContext())
                End If
            End If
            ' The wrapped exception's inner exception is logged before the item is shown as Fatal
            ' and the popup is opened.
            TraceLog.Logger.LogError(fEx.InnerException)

            AddFailure(fEx)
        End Sub

#End Region


#Region "GoTo-Funktionalität"

        ''' <summary>
        ''' Delegates navigation to GoToField with the same sub-part, uuid and field name that
        ''' identify an error item.
        ''' </summary>
        Friend Sub GoToErrorField(subPartName As String, uuid As String, fieldName As String)
            Me.GoToField(subPartName, uuid, fieldName)
        End Sub

#End Region


    End Class

End Namespace
