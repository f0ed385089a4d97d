Imports System.Collections.ObjectModel
Imports System.Threading
Imports System.Windows.Threading
Imports Renlarex.Core.Diagnostics
Imports Renlarex.Core.Expressions
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Exceptions

Namespace PartControls

    ''' <summary>
    ''' What the views, view models and configuration dialogs of a part ask of it: the questions
    ''' and notices shown over the part, the refresh timer, reloading or resetting its
    ''' configuration, the selection lists of its fields, and the steps of the prepare and update
    ''' loads that PartControlBase runs.
    ''' </summary>
    Partial Public MustInherit Class PartControlBase

#Region "Questions and notices"

        Public Function YesNoQuestion(messageText As String, Optional yesText As String = "", Optional noText As String = "", Optional withDarkening As Boolean = True, Optional showInNewDesign As Boolean = False) As MessageYesNoCancelEnum Implements IPartControl.YesNoQuestion
            Return ModalMessageBoxes.YesNoQuestion(Me.Host, Me, messageText, yesText, noText, withDarkening, showInNewDesign)
        End Function

        Public Function YesNoCancelQuestion(messageText As String, Optional yesText As String = "", Optional noText As String = "", Optional withDarkening As Boolean = True, Optional showInNewDesign As Boolean = False) As MessageYesNoCancelEnum
            Return ModalMessageBoxes.YesNoCancelQuestion(Me.Host, Me, messageText, yesText, noText, withDarkening, showInNewDesign)
        End Function

        Public Function YesCancelQuestion(messageText As String, Optional yesText As String = "", Optional withDarkening As Boolean = True, Optional showInNewDesign As Boolean = False) As MessageYesNoCancelEnum
            Return ModalMessageBoxes.YesCancelQuestion(Me.Host, Me, messageText, yesText, withDarkening, showInNewDesign)
        End Function

        ''' <summary>
        ''' The question has no No button, so noText is not shown.
        ''' </summary>
        Public Function YesCancelQuestionWithWarnings(messageText As String, warnings As DialogErrorItems, Optional yesText As String = "", Optional noText As String = "", Optional withDarkening As Boolean = True) As MessageYesNoCancelEnum
            Return ModalMessageBoxes.YesCancelQuestionWithWarnings(Me.Host, Me, messageText, warnings, yesText, withDarkening)
        End Function

        Public Sub InfoMessage(host As IHost, messageText As String, Optional showInNewDesign As Boolean = False)
            ModalMessageBoxes.InfoMessage(host, Me, messageText, showInNewDesign)
        End Sub

        Public Sub WarningMessage(host As IHost, messageText As String, Optional showInNewDesign As Boolean = False)
            ModalMessageBoxes.WarningMessage(host, Me, messageText, showInNewDesign)
        End Sub

        Public Sub ErrorMessage(host As IHost, messageText As String, Optional showInNewDesign As Boolean = False) Implements IPartControl.ErrorMessage
            ModalMessageBoxes.ErrorMessage(host, Me, messageText, showInNewDesign)
        End Sub

        ''' <summary>
        ''' The light box the part is shown in (data edit, data search and master-detail dialogs);
        ''' Nothing for a part on a page.
        ''' </summary>
        Public Property LightBox As ConfigurationLightBox

#End Region

#Region "Search dialog"

        ''' <summary>
        ''' Opens the data search part the request names in a light box over this part. The search
        ''' part finds the request through this part's service (CallerGuid) and writes the chosen
        ''' record back into it; when the box closes, a caller waiting in DispFrame goes on.
        ''' </summary>
        Friend Sub ShowSearchDialog(sender As Object, e As ShowSearchDialogEventArgs)
            If e Is Nothing OrElse String.IsNullOrEmpty(e.PartFullname) Then Return
            Dim service = ServiceManager.Current.GetService(Of BasePartService)(Me.ServiceGuid)
            If service Is Nothing Then Return
            If e.Host Is Nothing Then e.Host = Me.Host
            service.DataSearchArgs = e

            Dim input As New NamedParameters()
            input.Add(New NamedParameter("CallerGuid", Me.ServiceGuid.ToString(), Enumerations.DataTypeSimple.String))
            Dim part = GetCoreWithException().GetDataSearchPart(e.PartFullname, "", input, Me.GetSpecificAppContext())

            Dim searchPart = DirectCast(New PartFactory(Me.Host).CreatePartControl(part, False), DataSearch.DataSearchPartControl)
            Me.Host.AddHostedSubPart(searchPart)
            Dim box As New ConfigurationLightBox(Me.Host.AppInfo, searchPart, part.Title, Nothing, True)
            box.Stretch = True
            AddHandler box.Closed, Sub(s, args)
                                       e.Closing = True
                                       If e.DispFrame IsNot Nothing Then e.DispFrame.Continue = False
                                   End Sub
            box.Open(Me)
            searchPart.LightBox = box

            searchPart.Initialize()
            searchPart.Prepare(True)
            searchPart.Activate()
        End Sub

#End Region

#Region "Selection dialog"

        ''' <summary>
        ''' Shows the selection part the parameters name in a light box over this part and waits
        ''' (in a nested dispatcher frame) until it closes. The selection part finds the parameters
        ''' through this part's service (CallerGuid) and writes Success, OutParams and SelControl
        ''' back into them; closing the box without accepting gives Success False.
        ''' </summary>
        Public Sub ShowSelectionDialogModal(parameters As SelectionDialogModalParameters) Implements IPartControl.ShowSelectionDialogModal
            If parameters Is Nothing OrElse String.IsNullOrEmpty(parameters.PartFullname) Then Return
            Dim service = ServiceManager.Current.GetService(Of BasePartService)(Me.ServiceGuid)
            If service Is Nothing Then Return
            parameters.Closing = False
            parameters.Success = False
            service.SelPartParameters(parameters.PartFullname) = parameters

            Dim selectionControl = parameters.SelControl
            If selectionControl Is Nothing Then
                Dim selectionMetadata = parameters.SelPart
                If selectionMetadata Is Nothing Then
                    selectionMetadata = TryCast(GetCoreWithException().GetPart(parameters.PartFullname, Enumerations.PartType.Selection, "", Me.GetSpecificAppContext()), SelectionPart)
                End If
                If selectionMetadata Is Nothing Then
                    parameters.ErrorMessage = PartHelper.MetadatenFunctionNotFoundMessage(parameters.PartFullname, NameOf(ShowSelectionDialogModal))
                    Return
                End If
                selectionControl = New Selection.SelectionPartControl(Me.Host, selectionMetadata, parameters.InParams, False)
            End If
            selectionControl.Parameters = New NamedParameters()
            selectionControl.Parameters.Add(New NamedParameter("CallerGuid", Me.ServiceGuid.ToString(), Enumerations.DataTypeSimple.String))
            selectionControl.DoNotSaveInputValues = parameters.DoNotSaveInputValues

            Me.Host.AddHostedSubPart(selectionControl)
            Dim box As New ConfigurationLightBox(Me.Host.AppInfo, selectionControl, selectionControl.Title, Nothing, True)
            Dim closeBox As Selection.SelectionPartControl.ClosePartProgrammaticallyHandler = Sub(sender, e) box.Close()
            AddHandler selectionControl.ClosePartProgrammatically, closeBox
            box.Open(Me)
            selectionControl.LightBox = box

            selectionControl.Initialize()
            selectionControl.Prepare(True)
            selectionControl.Activate()

            If Not parameters.Closing Then
                parameters.DispFrame = New DispatcherFrame(True)
                Dispatcher.PushFrame(parameters.DispFrame)
            End If
            RemoveHandler selectionControl.ClosePartProgrammatically, closeBox
            If parameters.SelControl Is Nothing Then parameters.SelControl = selectionControl
        End Sub

#End Region

#Region "Refresh timer"

        Private _refreshTimer As DispatcherTimer

        ''' <summary>
        ''' Starts the automatic refresh after the number of minutes the part's Refresh setting
        ''' holds; a setting of 0 means no automatic refresh.
        ''' </summary>
        Public Sub StartTimer()
            If Me.Metadata Is Nothing OrElse Me.Metadata.Refresh <= 0 Then Return
            If _refreshTimer Is Nothing Then
                _refreshTimer = New DispatcherTimer()
                AddHandler _refreshTimer.Tick, AddressOf OnRefreshTimerTick
            End If
            _refreshTimer.Interval = TimeSpan.FromMinutes(Me.Metadata.Refresh)
            _refreshTimer.Start()
        End Sub

        Public Sub StopTimer()
            If _refreshTimer IsNot Nothing Then _refreshTimer.Stop()
        End Sub

        ''' <summary>
        ''' Starts the refresh again with the interval of the (possibly changed) configuration.
        ''' </summary>
        Public Sub ResetTimer() Implements IPartControl.ResetTimer
            StopTimer()
            StartTimer()
        End Sub

        Private Sub OnRefreshTimerTick(sender As Object, e As EventArgs)
            ' The load stops the timer and its completion starts it again.
            StopTimer()
            Update(False, True)
        End Sub

#End Region

#Region "Configuration and view"

        Public Overridable Sub SetKeyboardFocus() Implements IPartControl.SetKeyboardFocus
            Input.Keyboard.Focus(Me)
        End Sub

        ''' <summary>
        ''' Shows the view again after a data update.
        ''' </summary>
        Public Overridable Sub Refresh() Implements IPartControl.Refresh
            RefreshView()
        End Sub

        ''' <summary>
        ''' Shows the view again with the current configuration, without loading data.
        ''' </summary>
        Public Overridable Sub RefreshView() Implements IPartControl.RefreshView
            NotifyTitle()
            InvalidateVisual()
        End Sub

        Public Sub ShowWaitGraphic() Implements IPartControl.ShowWaitGraphic
            MyBase.Content = New WaitGraphic(False, Me.Host IsNot Nothing AndAlso Me.Host.AppInfo IsNot Nothing AndAlso Me.Host.AppInfo.IsTerminalServerClient, "")
        End Sub

        ''' <summary>
        ''' Deletes the user's configuration of the part on the server, so the next load gives
        ''' the part as it is delivered.
        ''' </summary>
        Public Sub DeleteConfiguration() Implements IPartControl.DeleteConfiguration
            GetCoreWithException().DeletePart(Me.Metadata.KeyValue, Me.Metadata.Type, Me.Metadata.ConfigurationId, Me.GetSpecificAppContext())
        End Sub

        ''' <summary>
        ''' Loads the part's metadata again from the server, keeping the part's title.
        ''' </summary>
        Public Sub LoadMetadata() Implements IPartControl.LoadMetadata
            Dim title = Me.Metadata.Title
            Dim metadata = GetCoreWithException().GetPart(Me.Metadata.KeyValue, Me.Metadata.Type, Me.Metadata.ConfigurationId, Me.GetSpecificAppContext())
            If metadata Is Nothing Then Return
            metadata.Title = title
            Me.Metadata = CType(metadata, PartMetadata)
        End Sub

        ''' <summary>
        ''' The data the part's last load delivered.
        ''' </summary>
        Public Property Data As Object Implements IPartControl.Data

        ''' <summary>
        ''' The part controls shown inside this part (detail parts of a master-detail part).
        ''' </summary>
        Protected Overridable Function GetAllChildren() As PartControlBase()
            Return UIHelper.FindAllVisualChildsByType(Of PartControlBase)(Me).Where(Function(c) c IsNot Me).ToArray()
        End Function

        ''' <summary>
        ''' Starts loading the rows of a data reference into the DataReferenceStore, where the selection
        ''' lists find them; keyFilterValue is the drill-down (the sub part's key) they are loaded for.
        ''' </summary>
        Protected Sub PreloadDataReference(dataReference As DataReference, keyFilterValue As String)
            Renlarex.Core.Tools.TaskExtensions.VoidAwaitLogError(Me.DataReferenceStore.GetDataAsync(dataReference, keyFilterValue, False, CancellationToken.None), "PreloadDataReference")
        End Sub

        Protected Sub ClearDataReferenceStore()
            Me.DataReferenceStore.Clear()
        End Sub

        Private Shared Function GetFieldSortKey(field As DataReferenceField) As Short
            Return field.Precedence
        End Function

#End Region

#Region "Selection lists of fields"

        ''' <summary>
        ''' The entries of a field's selection list. The context (the key of the row of a
        ''' multi-line field) is the drill-down of the list; without it the part's own drill-down
        ''' applies. A filter expression is always loaded from the server.
        ''' </summary>
        Public Function GetDataFromDataReference(field As DataPartField, context As String, Optional expression As IExpression = Nothing, Optional useCache As Boolean = True) As ObservableCollection(Of DataFieldComboBoxEntry) Implements IPartControl.GetDataFromDataReference
            Return GetDataFromDataReferenceAsync(field, context, expression, useCache).GetAwaiter().GetResult()
        End Function

        Public Function GetDataFromDataReferenceAsync(field As DataPartField, context As String, Optional expression As IExpression = Nothing, Optional useCache As Boolean = True) As Task(Of ObservableCollection(Of DataFieldComboBoxEntry)) Implements IPartControl.GetDataFromDataReferenceAsync
            Return GetReferenceEntriesAsync(If(field IsNot Nothing, field.DataReference, Nothing), context, expression, useCache)
        End Function

        ''' <summary>
        ''' The entries of the selection list of a list column, as for a field.
        ''' </summary>
        Public Function GetDataFromDataReference(field As FieldElement, context As String, Optional expression As IExpression = Nothing, Optional useCache As Boolean = True) As ObservableCollection(Of DataFieldComboBoxEntry)
            Return GetReferenceEntriesAsync(If(field IsNot Nothing, field.DataReference, Nothing), context, expression, useCache).GetAwaiter().GetResult()
        End Function

        Private Function GetReferenceEntriesAsync(dataReference As DataReference, context As String, expression As IExpression, useCache As Boolean) As Task(Of ObservableCollection(Of DataFieldComboBoxEntry))
            If dataReference Is Nothing Then Return Task.FromResult(New ObservableCollection(Of DataFieldComboBoxEntry)())
            Return GetDataFromDataReferenceAsync(dataReference, Nothing, Not useCache, If(String.IsNullOrEmpty(context), Me.Metadata.Drilldown, context), CancellationToken.None, expression)
        End Function

        ''' <summary>
        ''' The rows of a data reference as a table for a multi-select list: the column "$key"
        ''' holds the key, "$selected" whether the row is ticked (initially not), and one column
        ''' per field of the reference.
        ''' </summary>
        Public Function GetDataFromDataReference(dataReference As DataReference, context As String, expression As IExpression) As DataTable Implements IPartControl.GetDataFromDataReference
            Dim table As New DataTable()
            table.Locale = Globalization.CultureInfo.InvariantCulture
            table.Columns.Add("$key", GetType(String))
            table.Columns.Add("$selected", GetType(Boolean))
            If dataReference Is Nothing Then Return table
            For Each field In dataReference.Fields
                If Not table.Columns.Contains(field.Name) Then table.Columns.Add(field.Name, GetType(Object))
            Next

            Dim drilldown = If(String.IsNullOrEmpty(context), Me.Metadata.Drilldown, context)
            Dim rows = Me.DataReferenceStore.GetDataAsync(dataReference, drilldown, False, CancellationToken.None, expression).GetAwaiter().GetResult()
            If rows Is Nothing Then Return table
            For Each row In rows
                Dim tableRow = table.NewRow()
                tableRow("$key") = If(row(dataReference.KeyFieldName) Is Nothing, CObj(DBNull.Value), CStr(row(dataReference.KeyFieldName)))
                tableRow("$selected") = False
                For Each field In dataReference.Fields
                    If row.ContainsField(field.Name) AndAlso row(field.Name) IsNot Nothing Then tableRow(field.Name) = row(field.Name)
                Next
                table.Rows.Add(tableRow)
            Next
            Return table
        End Function

#End Region

#Region "Updates from containers"

        ''' <summary>
        ''' Loads the data again (or only shows the view again) as a container asks for it.
        ''' </summary>
        Public Function UpdateAsync(withData As Boolean, cancellationToken As CancellationToken, ignoreHighResourcesFlag As Boolean, deleteFilters As Boolean) As Task Implements IPartControl.UpdateAsync
            Return Me.UpdateViewAsync(withData, cancellationToken, ignoreHighResourcesFlag, deleteFilters)
        End Function

        ''' <summary>
        ''' Loads the data again with the part's current request (no forced refresh of the
        ''' cached references, no detailed update).
        ''' </summary>
        Public Function UpdateAsync(cancellationToken As CancellationToken) As Task
            Return Me.UpdateAsync(cancellationToken, False, False)
        End Function

        ''' <summary>
        ''' Loads the data for a search text, as the data search part asks for it.
        ''' </summary>
        Public Function UpdateAsync(searchText As String, autoSearch As Boolean, cancellationToken As CancellationToken) As Task Implements IPartControl.UpdateAsync
            Return Me.UpdateOnLoadAsync(searchText, autoSearch, cancellationToken)
        End Function

#End Region

#Region "Data requests"

        ''' <summary>
        ''' The fetch factor of the part's data requests (how many rows a request asks for, in
        ''' hundreds of the list's page).
        ''' </summary>
        Public Property FetchFactor As Integer = 100

        ''' <summary>
        ''' The request for the part's data from a data source, with the part's filters, its
        ''' master-detail parameters and the given drill-down.
        ''' </summary>
        Protected Function BuildRequestParams(dataSourceKey As String, ignoreHighResourcesFlag As Boolean, ddParams As DrilldownParameter, dataSource As DataSource, ignoreFilters As Boolean) As AppConfigRequest
            Return PartHelper.BuildRequestParams(Me.Metadata, Me.FetchFactor, Me.GetMasterDetailParameters(), dataSourceKey, ignoreHighResourcesFlag, ddParams, dataSource, ignoreFilters, AddressOf Me.UseColumnForGetData)
        End Function

#End Region

#Region "Message bus"

        Protected ReadOnly Property MessengerInstance As Messenger
            Get
                Return Messenger.Default
            End Get
        End Property

        ''' <summary>
        ''' The message types a part updates on besides CascadeUpdateRecentListMessage, each
        ''' with the sender types it stands for; the base part names none.
        ''' </summary>
        Protected Overridable Function GetUpdateListener() As IDictionary(Of Type, Type())
            Return Nothing
        End Function

#End Region

#Region "Prepare and update steps"

        ''' <summary>
        ''' Parts whose selection lists are loaded alongside their data (data edit).
        ''' </summary>
        Protected Property LoadPartDataParallel As Boolean

        ''' <summary>
        ''' Reports the progress of a load in the wait graphic the part shows meanwhile.
        ''' </summary>
        Protected ReadOnly Property WorkerProgress As IProgress(Of PartControlProgress)
            Get
                Return New Progress(Of PartControlProgress)(AddressOf OnWorkerProgress)
            End Get
        End Property

        Private Sub OnWorkerProgress(value As PartControlProgress)
            Dim waitGraphic = TryCast(MyBase.Content, WaitGraphic)
            If waitGraphic IsNot Nothing AndAlso value IsNot Nothing AndAlso Not String.IsNullOrEmpty(value.UserState) Then
                waitGraphic.Message = value.UserState
            End If
        End Sub

        ''' <summary>
        ''' Loads the part's data for a prepare. A failure is handed on in the result's Error,
        ''' a cancellation as CancelWorker; neither throws.
        ''' </summary>
        Protected Async Function PrepareBackgroundWorkAsync(workerIn As WorkerIn, cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress)) As Task(Of WorkerOut)
            Dim startTime = HighResolutionTimer.Now()
            Dim result As New WorkerOut() With {.DrillDownKey = GetDrillDownKey(workerIn)}
            Try
                If Me.Metadata Is Nothing OrElse cancellationToken.IsCancellationRequested Then
                    result.CancelWorker = True
                ElseIf Me.Metadata.HasReadPermission Then
                    Me.StopTimer()
                    result.Data = Await Me.LoadDataAsync(workerIn, cancellationToken, progress).ConfigureAwait(False)
                End If
            Catch ex As OperationCanceledException
                result.CancelWorker = True
            Catch ex As Exception
                result.Error = ex
            Finally
                TraceLog.Logger.LogTime("PartControlBase_Worker_DoWork_Prepare", startTime, Me.ObjLoggingInfo, String.Empty)
            End Try
            Return result
        End Function

        Private Sub OnPrepareBackgroundWorkCompleted(task As Task(Of WorkerOut))
            If task.IsFaulted Then TraceLog.Logger.LogError(task.Exception, "PrepareBackgroundWork")
        End Sub

        Private Sub OnPrecreatePartViewCompleted(task As Task(Of Object))
            If task.IsFaulted Then TraceLog.Logger.LogError(task.Exception, "PrecreatePartView")
        End Sub

        ''' <summary>
        ''' Shows the loaded data in the view built meanwhile. False when the load or the view
        ''' failed; the part then shows the error. A cancelled load leaves the part as it is.
        ''' </summary>
        Protected Async Function TryPrepareCompletionAsync(result As WorkerOut, partView As Object) As Task(Of Boolean)
            If result.CancelWorker Then Return True
            If result.Error IsNot Nothing Then
                ShowLoadError(result.Error)
                Return False
            End If
            Try
                Me.Data = result.Data
                Await Me.InitializeViewAsync(result.Data, partView)
                Me.IsInitialized = True
                Me.StartTimer()
                Return True
            Catch ex As Exception
                ShowLoadError(ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Hands the result of an update to the part. False when the update failed.
        ''' </summary>
        Protected Function TryUpdatePartialCompletion(result As WorkerOut) As Boolean
            Try
                If Not result.CancelWorker AndAlso result.Error Is Nothing Then Me.Data = result.Data
                Me.UpdatePartialCompleted(result)
                Me.StartTimer()
                If Not result.CancelWorker AndAlso result.Error Is Nothing AndAlso result.Callback IsNot Nothing Then result.Callback.Invoke()
                Return result.Error Is Nothing
            Catch ex As Exception
                ShowLoadError(ex)
                Return False
            End Try
        End Function

        Private Shared Function GetDrillDownKey(workerIn As WorkerIn) As String
            If workerIn Is Nothing Then Return Nothing
            If workerIn.DdParams IsNot Nothing Then Return workerIn.DdParams.KeyValue
            Return workerIn.Drilldown
        End Function

        Protected Sub ShowLoadError(ex As Exception)
            If TypeOf ex Is InvalidLicenseException Then
                TraceLog.Logger.LogWarning(My.Resources.MissingLicense)
                MyBase.Content = New ErrorGraphic(My.Resources.MissingLicense)
            Else
                TraceLog.Logger.LogError("PartControlBase: Das Element konnte nicht geladen werden. {0}", ex)
                MyBase.Content = New ErrorGraphic(ex.Message)
            End If
        End Sub

#End Region

    End Class

End Namespace
