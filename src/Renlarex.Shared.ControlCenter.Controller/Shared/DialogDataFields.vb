Imports System.ComponentModel
Imports Renlarex.Core.Data
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter

Namespace [Shared]

    ''' <summary>
    ''' The data fields of a dialog (part view model) by name. It loads them from the model and builds the
    ''' model back from them, and passes what a field reports to its parent (value, state, macro and
    ''' message events) on as its own events.
    ''' </summary>
    Friend Class DialogDataFields
        Inherits Dictionary(Of String, DataFieldViewModel)

        ''' <summary>
        ''' The container given to the last LoadData or ReLoadData call, stored even when it is
        ''' Nothing. GetUuidFromModel and the GetValueFromModel request of a field read it, so both
        ''' find nothing before a load or after a load with Nothing.
        ''' </summary>
        Private _model As DataContainer

        ''' <summary>
        ''' Each field event is raised again with the field as sender. A listener on the dialog can
        ''' therefore tell which field reported without subscribing to every field.
        ''' </summary>
        Public Event FieldValueChanged(sender As Object, e As PropertyChangedEventArgs)
        Public Event FieldEnabledChanged(sender As Object, e As PropertyChangedEventArgs)
        Public Event FieldVisibilityChanged(sender As Object, e As VisibilityChangedEventArgs)
        Public Event FieldIsDirtyChanged(sender As Object, e As PropertyChangedEventArgs)
        Public Event FieldHasErrorsChanged(sender As Object, e As PropertyChangedEventArgs)
        Public Event FieldFunctionButtonClick(sender As Object, e As PropertyChangedEventArgs)
        Public Event MacroHandlerReplacePlaceholdersEvent(sender As Object, e As MacroHandlerReplacePlaceholdersEventArgs)
        Public Event MacroHandlerExecuteExpressionEvent(sender As Object, e As MacroHandlerExpressionEventArgs)
        Public Event MacroHandlerExecuteMacroEvent(sender As Object, e As MacroHandlerExecuteMacroEventArgs)
        ''' <summary>
        ''' Unlike the other events, this one carries the name of the reporting field rather than
        ''' the field. RaiseMacroCallback takes such a name to find the field again.
        ''' </summary>
        Public Event MacroCallbackFromField(args As MacroCallbackArgs, activeMacroFieldname As String)
        ''' <summary>
        ''' The flag is ByRef, so what a handler sets flows back through OnIsCurrentAppInfoAlive to
        ''' the field that asked.
        ''' </summary>
        Public Event IsAppInfoAlive(ByRef isAppInfoAlive As Boolean)
        Public Event ShowExceptionEvent(userFriendlyMessage As String, ex As Exception)
        Public Event ShowFailureEvent(severity As DataActionResultMessageSeverity, message As String, fieldnameRef As String, detailText As String)
        Public Event ResolveMessageContextEvent(context As String, ByRef subPartTitle As String, ByRef fieldTitle As String)

        Public Sub New()
            ' Names compare case-insensitively, so "Amount" and "AMOUNT" are one key. Add replaces
            ' the older field, and the lookups in SetFromParameters, SetFromFilters and
            ' RaiseMacroCallback match whatever the casing of the incoming name.
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub

        ''' <summary>
        ''' Adds the field under its name (a field of the same name is replaced) and listens to it.
        ''' </summary>
        Public Overloads Sub Add(field As DataFieldViewModel)
            ' The replaced field's handlers are removed so it stops forwarding events here. If the
            ' same instance is added twice, existing is that field: its handlers are removed and
            ' then added again, so it stays subscribed exactly once.
            Dim existing As DataFieldViewModel = Nothing
            If Me.TryGetValue(field.Name, existing) Then
                RemoveHandler existing.DataFieldToParentEvent, AddressOf OnDataFieldToParent
                RemoveHandler existing.DataFieldValueChanged, AddressOf OnDataFieldValueChanged
                RemoveHandler existing.IsCurrentAppInfoAliveEvent, AddressOf OnIsCurrentAppInfoAlive
            End If
            ' The indexer sets or replaces, so a duplicate name does not throw as Dictionary.Add
            ' would. Only this overload subscribes; a field stored through the inherited Add(key,
            ' value) or the indexer gets no handlers.
            Me(field.Name) = field
            AddHandler field.DataFieldToParentEvent, AddressOf OnDataFieldToParent
            AddHandler field.DataFieldValueChanged, AddressOf OnDataFieldValueChanged
            AddHandler field.IsCurrentAppInfoAliveEvent, AddressOf OnIsCurrentAppInfoAlive
        End Sub

#Region "Model"

        ''' <summary>
        ''' isNewData chooses LoadNewData or LoadData for every field. With Nothing the model is
        ''' still stored, which also changes what GetUuidFromModel returns, but no field is touched.
        ''' </summary>
        Public Sub LoadData(model As DataContainer, isNewData As Boolean)
            _model = model
            If model Is Nothing Then
                Return
            End If
            ' The values are copied with ToList first. If the dictionary changed during a field's
            ' load, enumerating it directly would throw.
            For Each field In Me.Values.ToList()
                If isNewData Then
                    field.LoadNewData(model)
                Else
                    field.LoadData(model)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Same pattern as LoadData: each field gets ReLoadData with computeIsDirtyAutomatically
        ''' passed through unchanged.
        ''' </summary>
        Public Sub ReLoadData(model As DataContainer, computeIsDirtyAutomatically As Boolean)
            _model = model
            If model Is Nothing Then
                Return
            End If
            For Each field In Me.Values.ToList()
                field.ReLoadData(model, computeIsDirtyAutomatically)
            Next
        End Sub

        ''' <summary>
        ''' Each field runs BeforeResetData and then ResetData before the next field starts. _model
        ''' is left as it is, so GetUuidFromModel still returns the uuid of the last load.
        ''' </summary>
        Public Sub ResetData()
            For Each field In Me.Values.ToList()
                field.BeforeResetData()
                field.ResetData()
            Next
        End Sub

        ''' <summary>
        ''' Writes the fields (all, or only the changed ones) into the model.
        ''' </summary>
        Public Sub BuildNewModel(model As DataContainer)
            ' Writes every field (isDirtyOnly False); failures are logged and the failure flag is
            ' discarded.
            BuildNewModel(model, False)
        End Sub

        ''' <summary>
        ''' The failure flag is dropped here; a caller that must know about failed fields uses the
        ''' three-argument overload.
        ''' </summary>
        Public Sub BuildNewModel(model As DataContainer, isDirtyOnly As Boolean)
            Dim hasException As Boolean
            BuildNewModel(model, isDirtyOnly, hasException)
        End Sub

        ''' <summary>
        ''' As BuildNewModel; a field that fails is logged and reported through hasException, the others
        ''' are still written.
        ''' </summary>
        Public Sub BuildNewModel(model As DataContainer, isDirtyOnly As Boolean, ByRef hasException As Boolean)
            ' Reset before the Nothing check, so a Nothing model reports no failure.
            hasException = False
            If model Is Nothing Then
                Return
            End If
            For Each field In Me.Values.ToList()
                Try
                    Dim found As Boolean
                    ' found is filled by BuildModel but not read here.
                    field.BuildModel(model, isDirtyOnly, found)
                Catch ex As Exception
                    ' The catch is per field. With fields A, B and C where B throws, A and C are
                    ' still written, B's error is logged and hasException is True. The model may
                    ' then be partly written.
                    TraceLog.Logger.LogError(ex)
                    hasException = True
                End Try
            Next
        End Sub

        ''' <summary>
        ''' Each field computes its own flags; nothing is gathered here.
        ''' </summary>
        Public Sub ComputeDataInfoFlags()
            For Each field In Me.Values.ToList()
                field.ComputeDataInfoFlags()
            Next
        End Sub

        ''' <summary>
        ''' True when a table field of the dialog holds a row added since the last load.
        ''' </summary>
        Public ReadOnly Property HasNewRow As Boolean
            Get
                ' OfType skips every other kind of field, so a dialog without a multi-edit field
                ' returns False.
                Return Me.Values.OfType(Of Controls.DataFieldMultiEdit.DataFieldMultiEditViewModel)().Any(Function(grid) grid.HasNewRow)
            End Get
        End Property

        ''' <summary>
        ''' The Uuid of the record the fields were loaded from.
        ''' </summary>
        Public Function GetUuidFromModel() As String
            ' Gives an empty string both before any load and when the record has no Uuid field. A
            ' Nothing or DBNull value also gives an empty string through Convert.ToString.
            If _model Is Nothing OrElse Not _model.ContainsField("Uuid") Then
                Return String.Empty
            End If
            Return Convert.ToString(_model("Uuid"))
        End Function

        ''' <summary>
        ''' Passes the dialog state to each field in snapshot order; nothing else happens here.
        ''' </summary>
        Public Sub OnSaveOrDiscard(isDialogStateNew As Boolean)
            For Each field In Me.Values.ToList()
                field.OnSaveOrDiscard(isDialogStateNew)
            Next
        End Sub

        Public Sub ExecuteOnCurrentMacro()
            For Each field In Me.Values.ToList()
                field.ExecuteOnCurrentMacro()
            Next
        End Sub

#End Region

#Region "Parameters and filters"

        ''' <summary>
        ''' Sets each field that has a parameter of its name to the parameter's value.
        ''' </summary>
        Public Sub SetFromParameters(parameters As NamedParameters)
            ' Nothing entries and names that match no field are skipped. The value goes through
            ' Convert.ToString, so Nothing becomes an empty string and numbers use the current
            ' culture; for example 1.5 becomes "1,5" under a German culture.
            If parameters Is Nothing Then
                Return
            End If
            For Each parameter In parameters
                Dim field As DataFieldViewModel = Nothing
                If parameter IsNot Nothing AndAlso Me.TryGetValue(parameter.Name, field) Then
                    field.LoadData(Convert.ToString(parameter.Value))
                End If
            Next
        End Sub

        ''' <summary>
        ''' The values of the fields as filters (field name and value), for saving a selection preset.
        ''' </summary>
        Public Function SetToFilters() As FieldFilters
            ' One filter per field. Only FieldName and FilterValue1 (the field's Value) are set.
            Dim filters As New FieldFilters()
            For Each field In Me.Values
                filters.Add(New FieldFilter() With {.FieldName = field.Name, .FilterValue1 = field.Value})
            Next
            Return filters
        End Function

        ''' <summary>
        ''' Sets the fields from a saved selection preset.
        ''' </summary>
        Public Sub SetFromFilters(filters As FieldFilters)
            ' Filters naming no field are skipped, so a preset saved from a dialog with other
            ' fields still loads the ones that match. Only FilterValue1 is read.
            If filters Is Nothing Then
                Return
            End If
            For Each filter As FieldFilter In filters
                Dim field As DataFieldViewModel = Nothing
                If filter IsNot Nothing AndAlso Me.TryGetValue(filter.FieldName, field) Then
                    field.LoadData(filter.FilterValue1)
                End If
            Next
        End Sub

#End Region

#Region "Events of the fields"

        ''' <summary>
        ''' Hands a macro callback to the field whose macro asked for it.
        ''' </summary>
        Public Sub RaiseMacroCallback(args As MacroCallbackArgs, macroFieldname As String)
            Dim field As DataFieldViewModel = Nothing
            ' Does nothing when the name is empty or unknown, or when the field has no
            ' MacroCallback.
            If Not String.IsNullOrEmpty(macroFieldname) AndAlso Me.TryGetValue(macroFieldname, field) AndAlso field.MacroCallback IsNot Nothing Then
                field.MacroCallback.Invoke(args)
            End If
        End Sub

        ''' <summary>
        ''' Value changes arrive on their own event rather than through DataFieldToParentEvent.
        ''' </summary>
        Private Sub OnDataFieldValueChanged(sender As Object, e As PropertyChangedEventArgs)
            RaiseEvent FieldValueChanged(sender, e)
        End Sub

        Private Sub OnIsCurrentAppInfoAlive(ByRef isAlive As Boolean)
            RaiseEvent IsAppInfoAlive(isAlive)
        End Sub

        ''' <summary>
        ''' Each kind of DataFieldToParentEvent becomes one of this class's events; kinds not listed
        ''' are ignored. GetValueFromModel and ExecuteAfterChangeDependentFieldName are answered
        ''' here instead of being passed on.
        ''' </summary>
        Private Sub OnDataFieldToParent(sender As Object, e As DataFieldToParentEventArgs)
            Select Case e.Type
                Case DataFieldToParentEnum.DataFieldEnabledChanged
                    RaiseEvent FieldEnabledChanged(sender, e.PropertyChangedArgs)
                Case DataFieldToParentEnum.DataFieldVisibilityChanged
                    RaiseEvent FieldVisibilityChanged(sender, e.VisibilityChangedArgs)
                Case DataFieldToParentEnum.DataFieldIsDirtyChanged
                    RaiseEvent FieldIsDirtyChanged(sender, e.PropertyChangedArgs)
                Case DataFieldToParentEnum.DataFieldHasErrorsChanged
                    RaiseEvent FieldHasErrorsChanged(sender, e.PropertyChangedArgs)
                Case DataFieldToParentEnum.FieldFunctionButtonClick
                    RaiseEvent FieldFunctionButtonClick(sender, e.PropertyChangedArgs)
                Case DataFieldToParentEnum.MacroHandlerReplacePlaceholders
                    RaiseEvent MacroHandlerReplacePlaceholdersEvent(sender, e.MacroHandlerReplacePlaceholdersArgs)
                Case DataFieldToParentEnum.MacroHandlerExecuteExpression
                    RaiseEvent MacroHandlerExecuteExpressionEvent(sender, e.MacroHandlerExpressionArgs)
                Case DataFieldToParentEnum.MacroHandlerExecuteMacro
                    RaiseEvent MacroHandlerExecuteMacroEvent(sender, e.MacroHandlerExecuteMacroArgs)
                Case DataFieldToParentEnum.MacroCallback
                    ' sender must be a DataFieldViewModel or the DirectCast throws. The name is
                    ' attached so RaiseMacroCallback can route the answer back.
                    RaiseEvent MacroCallbackFromField(e.MacroCallbackArgs, DirectCast(sender, DataFieldViewModel).Name)
                Case DataFieldToParentEnum.GetValueFromModel
                    Dim args = e.GetValueFromModelArgs
                    ' args.Value stays unchanged when there is no model or the model lacks the
                    ' field. The culture flag picks the format: a decimal 1234.5 gives "1234.5"
                    ' invariant and "1234,5" under a German current culture.
                    If args IsNot Nothing AndAlso _model IsNot Nothing AndAlso _model.ContainsField(args.FieldName) Then
                        args.Value = Convert.ToString(_model(args.FieldName), If(args.UseCurrentCulture, Globalization.CultureInfo.CurrentCulture, Globalization.CultureInfo.InvariantCulture))
                    End If
                Case DataFieldToParentEnum.ExecuteAfterChangeDependentFieldName
                    ' Every field except the sender is told that a field changed. The loop runs
                    ' over a snapshot for the same reason as the loads.
                    For Each field In Me.Values.ToList()
                        If field IsNot sender Then
                            field.ExecuteAfterChangeDependentFieldName()
                        End If
                    Next
                Case DataFieldToParentEnum.ShowException
                    ' ShowExceptionArgs must be set for this kind, and ShowFailureArgs for the
                    ' next; a Nothing member throws NullReferenceException here.
                    RaiseEvent ShowExceptionEvent(e.ShowExceptionArgs.UserFriendlyMessage, e.ShowExceptionArgs.Ex)
                Case DataFieldToParentEnum.ShowFailure
                    RaiseEvent ShowFailureEvent(e.ShowFailureArgs.Severity, e.ShowFailureArgs.Message, e.ShowFailureArgs.FieldnameRef, e.ShowFailureArgs.DetailText)
                Case DataFieldToParentEnum.ResolveMessageContext
                    ' SubPartTitle and FieldTitle are passed ByRef. VB writes a handler's values
                    ' back into the args object after the event returns, which is how the field
                    ' receives the titles.
                    RaiseEvent ResolveMessageContextEvent(e.ResolveMessageContextArgs.Context, e.ResolveMessageContextArgs.SubPartTitle, e.ResolveMessageContextArgs.FieldTitle)
            End Select
        End Sub

#End Region

    End Class

End Namespace
