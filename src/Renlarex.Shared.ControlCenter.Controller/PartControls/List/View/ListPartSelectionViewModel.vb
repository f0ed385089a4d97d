' Backs the selection area of a list part: it turns the SelectionPart metadata into ordered groups
' of field view models, runs the part's OnCurrent macro, and routes functions, menu calls and
' macro callbacks to the owning ListPartControl. Init is the entry point. It builds the groups
' once, resets field data and runs OnCurrent while the value-changed handler is detached, then
' reattaches it so that later edits of auto-refresh fields ask the list control to reload.
' GetParameters merges the master-detail parameters of all built fields. Function execution holds
' the presenter's busy counter and a screen lock for its duration, and reports failures through
' ByRef cancel message and exception values that ExecuteMenuFunction shows to the user.
Imports Renlarex.Core.Diagnostics
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Exceptions
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Selection.View
Imports Renlarex.Core.Data
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace PartControls.List.View
    Friend Class ListPartSelectionViewModel
        Inherits PartViewModelBase
        ''' <summary>
        ''' Typed reference to the owning list control. It stays Nothing when the constructor
        ''' receives any other PartControlBase, and ShouldRefreshList then does nothing.
        ''' </summary>
        Private ReadOnly _navigationPartControl As ListPartControl
        ''' <summary>
        ''' Set by the first AddGroups call, so later Init calls keep the existing Groups and
        ''' FieldItems instead of rebuilding them.
        ''' </summary>
        Private _groupsAdded As Boolean
        Private _firstInit As Boolean = True

        ''' <summary>
        ''' The metadata is passed to the base and also kept typed as SelectionPart, so MyMetadata
        ''' can reach FunctionSet without a cast.
        ''' </summary>
        Sub New(partControl As PartControlBase, metadata As SelectionPart)
            MyBase.New(partControl, metadata, Nothing, Nothing)

            Me._metadata = metadata
            Dim control = TryCast(partControl, ListPartControl)
            If control IsNot Nothing Then
                _navigationPartControl = control
            End If
        End Sub

        ''' <summary>
        ''' Removing the handler first keeps the value changes caused by ResetData and the OnCurrent
        ''' macro from triggering list refreshes. It also keeps repeated Init calls from subscribing
        ''' twice, because RemoveHandler on a handler that is not attached does nothing.
        ''' </summary>
        Public Sub Init()
            Dim sw = HighResolutionTimer.Now()
            RemoveHandler DataFields.FieldValueChanged, AddressOf OnDialogDataFieldValueChangedHandler
            AddGroups()

            ' Daten hinzufügen
            DataFields.ResetData()

            ExecuteMacroOnCurrent()

            ' Reattached only after initialization, so only later user or macro edits reach
            ' OnDialogDataFieldValueChangedHandler.
            AddHandler DataFields.FieldValueChanged, AddressOf OnDialogDataFieldValueChangedHandler
            TraceLog.Logger.LogTime("ListPartSelectionViewModel_Init", sw)
        End Sub

        ''' <summary>
        ''' The sender must be a DataFieldViewModel, or DirectCast throws. Only fields flagged
        ''' DoAutoRefresh cause a reload, and only when the presenter is a ListPartControl.
        ''' </summary>
        Private Sub OnDialogDataFieldValueChangedHandler(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
            Dim field = DirectCast(sender, DataFieldViewModel)
            If field.DoAutoRefresh Then
                Dim controller = TryCast(Presenter, ListPartControl)
                If controller IsNot Nothing Then
                    controller.NotifyRefreshData()
                End If
            End If
        End Sub

        ''' <summary>
        ''' False when the part was built without selection metadata. In that case AddGroups leaves
        ''' both collections empty and ExecuteMacroOnCurrent returns True without running anything.
        ''' </summary>
        Public ReadOnly Property HasSelectionPart As Boolean
            Get
                Return (Me.Metadata IsNot Nothing)
            End Get
        End Property


        Public Property Groups As System.Collections.ObjectModel.ObservableCollection(Of ListPartSelectionGroup)
            Get
                Return _groups
            End Get
            Set(value As System.Collections.ObjectModel.ObservableCollection(Of ListPartSelectionGroup))
                SetValue(_groups, value, "Groups")
            End Set
        End Property

        Private _groups As System.Collections.ObjectModel.ObservableCollection(Of ListPartSelectionGroup)

        Public Property FieldItems As System.Collections.ObjectModel.ObservableCollection(Of SelectionPartFieldItemViewModel)
            Get
                Return _fieldItems
            End Get
            Set(value As System.Collections.ObjectModel.ObservableCollection(Of SelectionPartFieldItemViewModel))
                SetValue(_fieldItems, value, "FieldItems")
            End Set
        End Property

        Private _fieldItems As New System.Collections.ObjectModel.ObservableCollection(Of SelectionPartFieldItemViewModel)
        Private _metadata As SelectionPart

        Public ReadOnly Property MyMetadata As SelectionPart
            Get
                Return _metadata
            End Get
        End Property

        ''' <summary>
        ''' Builds one ListPartSelectionGroup per page, sorted by Position, and fills it with the
        ''' fields whose PageName equals the page name, also sorted by Position. A field whose
        ''' PageName matches no page is never added. FieldItems is the flat concatenation in the
        ''' same order. For example, page A at Position 2 and page B at Position 1 give Groups B, A,
        ''' and FieldItems holds B's fields followed by A's.
        ''' </summary>
        Private Sub AddGroups()
            If _groupsAdded Then
                Return
            End If
            _groupsAdded = True

            ' New collection instances are assigned through the property setters, so bindings see
            ' the replacement rather than a mutated old collection.
            Groups = New System.Collections.ObjectModel.ObservableCollection(Of ListPartSelectionGroup)
            FieldItems = New System.Collections.ObjectModel.ObservableCollection(Of SelectionPartFieldItemViewModel)

            Dim fieldsCount As Integer

            If Me.Metadata IsNot Nothing Then
                Dim part = DirectCast(Me.Metadata, SelectionPart)

                For Each category In part.Pages.OrderBy(Function(p) p.Position)
                    Dim group = New ListPartSelectionGroup(category.Name, Me)
                    Groups.Add(group)

                    For Each fieldMetadata In part.Fields.Where(Function(f) category.Name = f.PageName).OrderBy(Function(f) f.Position)
                        ' A field with an empty DataClassFullName keeps whatever DataClass it
                        ' already had.
                        If Not String.IsNullOrEmpty(fieldMetadata.DataClassFullName) Then
                            ' Ein DataClassFullName ist vorhanden, deshalb suche die DataClass welche zum Feld gehört
                            fieldMetadata.DataClass = part.DataClasses.TryGetItem(fieldMetadata.DataClassFullName)
                        End If
                        group.AddField(fieldMetadata, fieldsCount)
                    Next

                    ' Copied after the group has added its fields, so FieldItems holds the same
                    ' view model instances the group exposes.
                    For Each field In group.Fields
                        FieldItems.Add(field)

                    Next

                Next
            End If
        End Sub

        ''' <summary>
        ''' Returns True when there is no metadata. Otherwise it returns the negation of the cancel
        ''' flag the OnCurrent macro sets. Init does not look at the result.
        ''' </summary>
        Private Function ExecuteMacroOnCurrent() As Boolean

            Dim part = DirectCast(Me.Metadata, SelectionPart)
            If part Is Nothing Then
                Return True
            End If
            Dim cancelOperation As Boolean
            ExecuteMacro(part.OnCurrent, part.Name & ".OnCurrent", cancelOperation)
            Return Not cancelOperation

        End Function

        ''' <summary>
        ''' Each field contributes its master-detail parameters in FieldItems order. With no fields
        ''' the result is an empty NamedParameters, never Nothing.
        ''' </summary>
        Public Function GetParameters() As NamedParameters
            Dim nps = New NamedParameters()

            If FieldItems IsNot Nothing Then
                For Each field In FieldItems
                    nps.AddRange(field.GetMasterDetailParameters)
                Next
            End If

            Return nps
        End Function

        ''' <summary>
        ''' Resolves the name in the part's own FunctionSet. An unknown name, or a part without
        ''' functions, throws outside any Try, so the caller receives the exception rather than a
        ''' cancel message.
        ''' </summary>
        Friend Overrides Function ExecuteFunction(sender As Object,
                                                  functionname As String,
                                                  parameters As NamedParameters,
                                                  isUserCalled As Boolean,
                                                  ByRef cancelMessage As String,
                                                  ByRef returnException As Exception) As Boolean
            cancelMessage = ""
            returnException = Nothing

            Dim func As [Function] = Nothing
            If Me.MyMetadata.FunctionSet IsNot Nothing AndAlso Me.MyMetadata.FunctionSet.Functions IsNot Nothing Then
                func = Me.MyMetadata.FunctionSet.Functions.TryGetItem(functionname)
            End If

            If func Is Nothing Then
                Dim message As String = "Die Funktion wurde nicht gefunden."
                Dim details As String = String.Format(Globalization.CultureInfo.CurrentCulture,
                                                      "Metadaten-Element: '{0}'" & Environment.NewLine &
                                                      "Funktion: '{1}'",
                                                      Me.Metadata.KeyValue,
                                                      functionname)
                Dim error1 = DialogErrorItem.CreateDialogError(message, DataActionResultMessageSeverity.Error, details)
                Throw New UserFriendlyClientException(message, details, details, Presenter.GetSpecificAppContext)
            End If

            ' Found functions go through the overload below, which supplies the busy and lock
            ' handling.
            Return ExecuteFunction(sender, func, parameters, isUserCalled, cancelMessage, returnException)
        End Function

        ''' <summary>
        ''' Returns the macro's "not cancelled" result or the application function's Boolean. When
        ''' FunctionCall is Nothing, or an exception is caught, no Return runs and the result is
        ''' False. In the exception case cancelMessage and returnException are filled for the
        ''' caller.
        ''' </summary>
        Friend Overrides Function ExecuteFunction(sender As Object,
                                                  func As [Function],
                                                  parameters As NamedParameters,
                                                  isUserCalled As Boolean,
                                                  ByRef cancelMessage As String,
                                                  ByRef returnException As Exception) As Boolean
            Try
                cancelMessage = ""
                returnException = Nothing
                ' Paired with RaiseUnlockScreen and BusyDecrement in Finally, so every exit path,
                ' including the early Returns and the delegation to the parent, releases them.
                Presenter.BusyIncrement()
                RaiseLockScreen()
                ' Only user-initiated calls are counted, keyed by function set and function name.
                If isUserCalled Then
                    Presenter.Host.CreateOrIncreaseSaipCounter(String.Format("ControlCenter: {0}: {1}", func.FunctionSetKeyValue, func.Name))
                End If

                If func.FunctionCall IsNot Nothing Then
                    Select Case func.FunctionCall.Type
                        Case FunctionCallType.MacroCommand

                            Dim cancelOperation As Boolean
                            ExecuteMacro(func.ExecuteMacro, "Function: " & func.Name, cancelOperation)
                            Return Not cancelOperation

                        Case FunctionCallType.ExecuteMacro

                            ' The "$Parent" prefix is compared ordinally, so it is case-sensitive.
                            ' Without a parent view model the call falls through to the local
                            ' application function.
                            If func.ActivationDefinedByFunction IsNot Nothing AndAlso func.ActivationDefinedByFunction.StartsWith("$Parent", StringComparison.Ordinal) Then
                                If Me.ParentDataFieldViewModel IsNot Nothing AndAlso Me.ParentDataFieldViewModel.ParentViewModel IsNot Nothing Then
                                    Return Me.ParentDataFieldViewModel.ParentViewModel.ExecuteFunction(Me, func.Name, parameters, isUserCalled, cancelMessage, returnException)
                                End If
                            End If

                            ' Here the presenter must be a ListPartControl, or DirectCast throws,
                            ' and that exception is then handled by the Catch below.
                            Dim localController = DirectCast(Presenter, ListPartControl)

                            ' GetFieldValueInfos is passed as the callback the application
                            ' function uses to read this selection's field values.
                            Dim result = localController.AppFunctionManager.CallApplicationFunction(func,
                                                                                                   localController.MyMetadata.ConfigurationId,
                                                                                                   localController.MyMetadata.DataSource,
                                                                                                   localController.MyMetadata.DataSource.Drilldown,
                                                                                                   localController.MyMetadata.DataSource.NamedParameters,
                                                                                                   Nothing, Nothing,
                                                                                                   AddressOf GetFieldValueInfos,
                                                                                                   Nothing,
                                                                                                   0)

                            ' A non-Boolean result goes through CBool, so a number 0 gives False
                            ' and any other number gives True. A value CBool cannot convert, such
                            ' as the string "abc", counts as True.
                            If TypeOf result Is Boolean Then
                                Return DirectCast(result, Boolean)
                            Else
                                Try
                                    Return CBool(result)
                                Catch
                                    Return True
                                End Try
                            End If


                        Case Else

                            Throw New NotImplementedException("Nicht implementierte Funktionsausführung.")

                    End Select
                End If

            Catch ex As Exception
                ' The message names the function when it is known, using its title and name.
                If func IsNot Nothing Then
                    cancelMessage = My.Resources.Resources.ErrorOnExecuteFunctionNameFormat(func.Title, func.Name)
                Else
                    cancelMessage = My.Resources.Resources.ErrorOnExecuteFunction
                End If
                returnException = ex
                TraceLog.Logger.LogError(ex)
            Finally
                RaiseUnlockScreen()
                If Presenter IsNot Nothing Then
                    Presenter.BusyDecrement()
                End If
            End Try

        End Function

        ''' <summary>
        ''' The Boolean result tells the caller whether to refresh data. When it is False, a caught
        ''' exception is shown with its message. A plain cancel message is shown on its own, and a
        ''' cancel without any message stays silent.
        ''' </summary>
        Friend Overrides Function ExecuteMenuFunction(functionName As String) As Boolean

            Dim cancelMessage As String = ""
            Dim returnException As Exception = Nothing
            ' Menu calls have no sender or parameters and are always counted as user calls.
            Dim DoRefreshOfData As Boolean = ExecuteFunction(Nothing, functionName, Nothing, True, cancelMessage, returnException)

            If Not DoRefreshOfData Then
                If returnException IsNot Nothing Then
                    ShowException(New UserFriendlyClientException(cancelMessage, returnException, TryGetAppContext))
                ElseIf Not String.IsNullOrEmpty(cancelMessage) Then
                    ShowException(New UserFriendlyClientException(cancelMessage, "", "", TryGetAppContext))
                End If
            End If

            Return DoRefreshOfData

        End Function

        ''' <summary>
        ''' Delegates to the list control with resetSelectedItemIfNotFound passed through unchanged.
        ''' </summary>
        Protected Overrides Sub ShouldRefreshList(resetSelectedItemIfNotFound As Boolean)
            If Me._navigationPartControl IsNot Nothing Then
                Me._navigationPartControl.NotifyRefreshData(resetSelectedItemIfNotFound, True)
            End If
        End Sub

        Friend Overrides Function ExecuteMenuFunction(func As [Function]) As Boolean
            Throw New NotImplementedException
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As CallContextMenuParameters) As Boolean
            Throw New NotImplementedException
        End Function

        Friend Overloads Function ExecuteMacroFunction(parameters As SearchDataRecordParameters) As Boolean
            Throw New NotImplementedException
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As SaveDataRecordParameters) As Boolean
            Throw New NotImplementedException
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As LoadDataRecordParameters) As Boolean
            Throw New NotImplementedException
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As ErrorToMessageListParameters) As Boolean
            AddFailure(DataActionResultMessageSeverity.Error, parameters.Message, parameters.Fieldname, parameters.DetailText)
            Return True
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As InfoToMessageListParameters) As Boolean
            AddFailure(DataActionResultMessageSeverity.Info, parameters.Message, parameters.Fieldname, parameters.DetailText)
            Return True
        End Function

        ''' <summary>
        ''' Navigation-part macro callbacks are handled by the list control itself.
        ''' </summary>
        Protected Overrides Sub HandleNavigationPartMacroCallback(args As MacroCallbackArgs, index As Integer)
            _navigationPartControl.NavigationPartMacroCallback(args, index)
        End Sub

        ' Verboten, analog Dialoge!
        Protected Overrides Sub HandleNavigationSelectionMacroCallback(args As MacroCallbackArgs, macroFieldname As String)

            ' The macro title is included so the offending macro can be found in the metadata.
            Throw New UserFriendlyClientException(
                String.Format(Globalization.CultureInfo.CurrentCulture, "Der Präfix {0} darf nicht in der Selektion selbst verwendet werden. Makro '{1}'.", "$NavigationSelection", args.MacroTitle),
                Nothing, Me.Presenter.GetSpecificAppContext)

        End Sub

        ''' <summary>
        ''' Field-reference and function callbacks that skip to data editing both go through the
        ''' list control's MacroCommandViaDataEdit.
        ''' </summary>
        Protected Overrides Sub HandleFieldReferenceSkipToDataEditMacroCallback(args As MacroCallbackArgs, macroFieldname As String)
            _navigationPartControl.MacroCommandViaDataEdit(args, macroFieldname)
        End Sub

        Protected Overrides Sub HandleFunctionSkipToDataEditMacroCallback(args As MacroCallbackArgs, macroFieldname As String)
            _navigationPartControl.MacroCommandViaDataEdit(args, macroFieldname)
        End Sub

        ''' <summary>
        ''' Classifies the message by what ParseFieldnameRef extracts from fieldnameRef, then raises
        ''' it as a UserFriendlyClientException. Without a reference the message is dialog-level.
        ''' </summary>
        Private Sub AddFailure(severity As DataActionResultMessageSeverity, message As String, fieldnameRef As String, detailText As String)
            Dim result As DialogErrorItem = Nothing

            If Not String.IsNullOrEmpty(fieldnameRef) Then
                Try
                    Dim dataAreaName As String = ""
                    Dim rowId As String = ""
                    Dim collectionId As String = ""
                    Dim fieldName As String = ""
                    Dim field As DataFieldViewModel = Nothing
                    ParseFieldnameRef(fieldnameRef, dataAreaName, "", rowId, collectionId, fieldName, field)

                    ' Nothing resolved means a dialog-level message. A reference that yields a
                    ' data area or row but no collection id becomes a row message. One with a
                    ' collection id becomes a field message.
                    If String.IsNullOrEmpty(dataAreaName) AndAlso String.IsNullOrEmpty(rowId) AndAlso String.IsNullOrEmpty(collectionId) AndAlso String.IsNullOrEmpty(fieldName) AndAlso field Is Nothing Then
                        result = DialogErrorItem.CreateDialogError(message, severity, detailText)
                    ElseIf String.IsNullOrEmpty(collectionId) Then
                        result = DialogErrorItem.CreateRowError(dataAreaName, rowId, message, severity, detailText)
                    Else
                        If field IsNot Nothing Then
                            ' Error and Fatal show as an error on the resolved field. Every other
                            ' severity shows as an info message.
                            If severity = DataActionResultMessageSeverity.Error Or severity = DataActionResultMessageSeverity.Fatal Then
                                field.SetErrorMessageAsync(message, detailText)
                            Else
                                field.SetInfoMessageAsync(message, detailText)
                            End If
                        End If
                        result = DialogErrorItem.CreateFieldError(dataAreaName, rowId, collectionId, fieldName, message, severity, detailText)
                    End If

                Catch ex As Exception
                    ' A reference that cannot be parsed does not abort reporting. It is logged as
                    ' a warning and the message is kept at dialog level with a prefix.
                    TraceLog.Logger.LogWarning(ex.Message)
                    result = DialogErrorItem.CreateDialogError("Ungültige Informationen in Meldung: " & message, severity, detailText)
                End Try
            Else
                result = DialogErrorItem.CreateDialogError(message, severity, detailText)
            End If

            ' The detail text is passed as both detail arguments, together with the presenter's
            ' app context.
            Throw New UserFriendlyClientException(message, detailText, detailText, Me.Presenter.GetSpecificAppContext)

        End Sub


        ''' <summary>
        ''' Callback for application functions. It returns the field's simple data type and a
        ''' one-element array holding the field's invariant-culture value.
        ''' </summary>
        Friend Function GetFieldValueInfos(fieldName As String) As Tuple(Of DataTypeSimple, IEnumerable(Of String))
            Try
                Dim realTimeDataField = DataFields.Item(fieldName)
                Return New Tuple(Of DataTypeSimple, IEnumerable(Of String))(Global.Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.DataTypeDataRecordToSimple(realTimeDataField.DataType), New String() {realTimeDataField.ValueInvariant})
            Catch ex As Exception
                ' Any failure of the lookup or conversion is rethrown with the field name and part
                ' name, keeping the original as the inner exception.
                Throw New UserFriendlyClientException(String.Format(Globalization.CultureInfo.CurrentCulture, "FieldName {0} nicht in DataEditPart {1} enthalten", fieldName, Metadata.Name), ex, Presenter.GetSpecificAppContext)
            End Try
        End Function

    End Class
End Namespace
