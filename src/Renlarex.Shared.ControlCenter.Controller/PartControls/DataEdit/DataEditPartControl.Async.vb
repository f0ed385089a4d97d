' Builds the data-edit part's view and loads the record it shows. InitializeCoreAsync creates the
' view and view model. When both metadata and a parent part are set, it copies the parent's model
' and dirty state, builds pages and fields from the metadata, waits for field initialization and
' loads data before showing the view. GetMacroRecordCreateInfoAsync builds a semicolon-separated
' Base64 key from the parent service's current key set or from drilldown keys. The key and an
' optional "Action" parameter choose between reading a record, running a service method and
' returning a new-record template. UpdateViewAsync reloads the detail data while the part is
' running.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Threading
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Docking
Imports Renlarex.Core.Data
Imports Renlarex.Shared.ControlCenter.Controller.BusinessLogic.BL.CustomForm
Imports Renlarex.Shared.ControlCenter.Controller.Dialogs
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.DataEdit
    Partial Public Class DataEditPartControl
        Inherits PartControlBase
        Implements IDisposable

#Region "Properties"

        ''' <summary>
        ''' The view model of the part this dialog is opened from as a dependent child; it takes the
        ''' model and the dirty state from there. Nothing for a dialog of its own.
        ''' </summary>
        Friend Property ParentPartControl As PartViewModelBase

#End Region


#Region "Methoden"

        Protected Overrides Async Function InitializeCoreAsync() As Task
            Dim view = New DataEditPartView(Me)
            view.ViewModel = New DataEditPartViewModel(Me)
            _view = view

            'State übernehmen aus dem StoredModel
            If MyMetadata IsNot Nothing AndAlso ParentPartControl IsNot Nothing Then
                ' Only the dependent-child case is set up here. The model comes from the direct
                ' parent, while StoredModel and StoredIsDialogDirty come from the main part view
                ' model, so the main part's model and dirty flag are kept for later.
                view.ViewModel.ReInit(view.Presenter, MyMetadata, ParentPartControl.GetParentPartViewModel, ParentPartControl.ParentDataFieldViewModel)
                view.ViewModel.Title = MyMetadata.Title
                view.ViewModel.Model = ParentPartControl.Model
                view.ViewModel.DetailParentViewModel = ParentPartControl
                view.ViewModel.OpenMode = DialogOpenMode.DependentChild
                view.ViewModel.State = DialogState.Edit
                view.ViewModel.StoredModel = ParentPartControl.GetMainPartViewModel().Model
                view.ViewModel.StoredIsDialogDirty = ParentPartControl.GetMainPartViewModel().IsDialogDirty
                ' The lightbox buttons run save-and-close and abort. The Enter and Esc key
                ' bindings are cleared so that those keys do not trigger accept or abort.
                If LightBox IsNot Nothing Then
                    LightBox.ViewModel.AcceptCommand = view.ViewModel.SaveAndCloseCommand
                    LightBox.ViewModel.AcceptCommandByEnterKey = Nothing
                    LightBox.ViewModel.AbortCommand = view.ViewModel.AbortCommand
                    LightBox.ViewModel.AbortCommandByEscKey = Nothing
                End If

                ' The dock layout configuration is read once as XML. Both the hidden-field list
                ' and the custom pages are derived from this same document.
                Dim doc = view.ViewModel.TryGetDockLayoutConfigValueAsXmlDocument()
                Dim hiddenFields = view.ViewModel.TryGetHiddenFieldsInDxConfig(doc)

                If view.DataPanel IsNot Nothing Then view.DataPanel.Visibility = Visibility.Collapsed


                view.ViewModel.ResetPages()

                ' AddPage fills the shared field dictionary, the ambiguous-caption list and the
                ' task list across every page. Pages are added in ascending Position order.
                Dim fields As New Dictionary(Of String, DataEditField)
                Dim ambigousFields As New List(Of DataEditField)
                Dim tasks As New List(Of Task)
                For Each page In MyMetadata.Pages.OrderBy(Function(v) v.Position)

                    Dim dataEditPage = view.ViewModel.CreatePage(page)
                    view.ViewModel.AddPage(dataEditPage, fields, ambigousFields, Me.Dispatcher, hiddenFields, tasks)
                Next

                view.ViewModel.AddCustomPages(doc)

                'Detailgruppen verknüpfen
                view.ViewModel.LinkDetailGroups()

                ' Captions are flagged only after all pages have been added, because the ambiguous
                ' list is complete only then.
                For Each field In ambigousFields
                    field.HasAmbiguousCaption = True
                Next

                SetDetailsState(view.ViewModel)

                ' First needs at least one page after the metadata pages and custom pages have
                ' been added; with none it throws.
                Dim page1 = view.ViewModel.Pages.First
                view.ViewModel.SelectPage(page1)

                view.ViewModel.CreateStammdatenFunctions()

                ' Field initialization tasks started during AddPage must finish before
                ' FinishControlInitsAsync, view initialization and the first data load.
                Await Task.WhenAll(tasks)
                Await view.ViewModel.FinishControlInitsAsync

                view.Initialize()
                view.RemoveListPanelFromDockLayoutManager()
                view.ViewModel.ReLoadData(Nothing, False, False, "Init DetailView")
            End If

            ' Content is set whether or not the dependent-child setup ran. Without metadata or a
            ' parent part, the view is shown without pages or data.
            Content = view
            ' Yielding at ApplicationIdle lets the dispatcher finish layout and rendering before
            ' the post-initialization step that depends on the rendered view.
            Await Dispatcher.Yield(DispatcherPriority.ApplicationIdle)

            Await PostInitializeAfterRenderingFinishedAsync(view, view.ViewModel)
        End Function

        ''' <summary>
        ''' If a pending task is given, it is awaited before the view task's result is returned, so
        ''' callers get the view only after both have finished.
        ''' </summary>
        Private Shared Async Function WaitForViewAsync(pendingTask As Task, viewTask As Task(Of DataEditPartView)) As Task(Of DataEditPartView)
            If pendingTask IsNot Nothing Then
                Await pendingTask
            End If
            Return Await viewTask
        End Function

        ''' <summary>
        ''' Waits for any running async action before touching the navigation part. Selection macro
        ''' callbacks are suppressed first. Refresh is deferred only when a selection view model
        ''' exists, and then the navigation part is prepared.
        ''' </summary>
        Private Async Function PrepareNavigationPartAsync() As Task
            Await WaitForAsyncActionAsync()
            _view.ViewModel.IgnoreNavigationSelectionMacroCallbacks = True
            If _view.ViewModel.NavigationPartControl IsNot Nothing Then
                If _view.ViewModel.NavigationPartControl.SelectionViewModel IsNot Nothing Then
                    _view.ViewModel.NavigationPartControl.IsDeferredRefresh = True
                End If
                CType(_view.ViewModel.NavigationPartControl, IPartControl).Prepare(True)
            End If
        End Function

#Region "CanUpdate-Methods"

        Public Overrides Async Function GetMacroRecordCreateInfoAsync(Optional includeChildDefaultValues As Boolean = False) As Task(Of Object)
            If Me.Metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Return Nothing
            End If

            ' A missing navigation configuration id is generated and written to both the metadata
            ' and the navigation part instance, and the metadata is flagged as changed.
            If String.IsNullOrEmpty(MyMetadata.NavigationPartConfigurationId) AndAlso MyMetadata.NavigationPartMetadata IsNot Nothing Then
                MyMetadata.NavigationPartConfigurationId = System.Guid.NewGuid.ToString  'generieren
                MyMetadata.NavigationPartMetadata.Instance.ConfigurationId = MyMetadata.NavigationPartConfigurationId
                MyMetadata.HasChanges = True
            End If

            Try
                Dim coreEx = Me.GetCoreWithException

                Dim PrimaryKey As String = String.Empty

                Dim selectServiceinstance As BasePartService

                selectServiceinstance = ServiceManager.Current.GetService(Of BasePartService)(ParentServiceGuid)
                ' The key is taken from the parent service's current key set when there are no
                ' usable drilldown keys or a caller id is set. Otherwise it comes from the
                ' drilldown keys.
                If (Metadata Is Nothing OrElse Metadata.Drilldown Is Nothing OrElse Metadata.Drilldown.CallerId IsNot Nothing OrElse Metadata.Drilldown.Keys Is Nothing OrElse Metadata.Drilldown.Keys.ParentKey1 Is Nothing) AndAlso selectServiceinstance IsNot Nothing Then
                    If selectServiceinstance.CurrentKeySet IsNot Nothing AndAlso MyMetadata IsNot Nothing Then
                        ' PrimaryKey1 to PrimaryKey3 are 1-based positions into CurrentKeySet;
                        ' zero or a position past the end leaves that slot empty. The separators
                        ' are always appended, so with no keys configured the result is ";;".
                        If MyMetadata.PrimaryKey1 > 0 And selectServiceinstance.CurrentKeySet.Count >= MyMetadata.PrimaryKey1 Then
                            PrimaryKey = PrimaryKey & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(selectServiceinstance.CurrentKeySet(MyMetadata.PrimaryKey1 - 1).Value))
                        End If
                        PrimaryKey = PrimaryKey & ";"
                        If MyMetadata.PrimaryKey2 > 0 And selectServiceinstance.CurrentKeySet.Count >= MyMetadata.PrimaryKey2 Then
                            PrimaryKey = PrimaryKey & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(selectServiceinstance.CurrentKeySet(MyMetadata.PrimaryKey2 - 1).Value))
                        End If
                        PrimaryKey = PrimaryKey & ";"
                        If MyMetadata.PrimaryKey3 > 0 And selectServiceinstance.CurrentKeySet.Count >= MyMetadata.PrimaryKey3 Then
                            PrimaryKey = PrimaryKey & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(selectServiceinstance.CurrentKeySet(MyMetadata.PrimaryKey3 - 1).Value))
                        End If
                    End If

                ElseIf Metadata IsNot Nothing AndAlso Metadata.Drilldown IsNot Nothing AndAlso Metadata.Drilldown.Keys IsNot Nothing Then
                    ' Here only non-null keys are added, each followed by ";" except the third. If
                    ' ParentKey1 alone holds "A", the key is "QQ==;".
                    If Metadata.Drilldown.Keys.ParentKey1 IsNot Nothing AndAlso Metadata.Drilldown.Keys.ParentKey1.Value IsNot Nothing Then PrimaryKey = Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(Metadata.Drilldown.Keys.ParentKey1.Value)) & ";"
                    If Metadata.Drilldown.Keys.ParentKey2 IsNot Nothing AndAlso Metadata.Drilldown.Keys.ParentKey2.Value IsNot Nothing Then PrimaryKey = PrimaryKey & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(Metadata.Drilldown.Keys.ParentKey2.Value)) & ";"
                    If Metadata.Drilldown.Keys.ParentKey3 IsNot Nothing AndAlso Metadata.Drilldown.Keys.ParentKey3.Value IsNot Nothing Then PrimaryKey = PrimaryKey & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(Metadata.Drilldown.Keys.ParentKey3.Value))
                End If

                Dim action = False
                Dim actionNamedParameter As NamedParameter
                If MyBase.Parameters IsNot Nothing Then
                    actionNamedParameter = MyBase.Parameters.TryGetItem("Action")
                    action = actionNamedParameter IsNot Nothing AndAlso Not String.IsNullOrEmpty(actionNamedParameter.Value)
                End If

                ' A key shorter than three characters counts as no key. For example, ";;" has
                ' length 2 and gives Create, while "QQ==;;" has length 6 and gives Edit. A
                ' non-empty Action parameter forces Create.
                If (PrimaryKey.Length < 3 OrElse action) Then
                    State = DialogState.Create 'is default
                Else
                    State = DialogState.Edit
                End If
                '///////////////////////////////////////////////////////////////
                If State = DialogState.Edit Then

                    ' Edit reads the existing record with the built key and does not resume on the
                    ' calling context.
                    Return Await coreEx.GetRecordAsync(Renlarex.Shared.RealTimeData.Common.DataActionRequest.ReadRequest(Me.MyMetadata.DataFullName, PrimaryKey, True), GetSpecificAppContext, System.Threading.CancellationToken.None).ConfigureAwait(False)

                ElseIf action Then

                    ' The action path runs the service method named by the Action parameter
                    ' against an empty row and passes all part parameters on.
                    Dim appContext = Me.GetSpecificAppContext
                    Dim request = New DataServiceExecuteRequest
                    request.MethodName = MyBase.Parameters.TryGetItem("Action").Value
                    request.ResourceName = Me.MyMetadata.DataFullName

                    ' The part key must always be the internal key, taken from the metadata.
                    request.PartKey = Me.MyMetadata.KeyValue    'muss immer der interne key sein. zu ermitteln über this.Metadata (vgl. PartViewHelper.GetDataServiceExecuteRequest)


                    request.IgnoreWarnings = False
                    request.AutoCorrect = False
                    request.Data = New Row
                    request.NamedParameters = MyBase.Parameters
                    Dim instance = Await PartHelper.ExecuteDataServiceAsync(request, appContext, System.Threading.CancellationToken.None).ConfigureAwait(False)
                    Dim result = New DataActionResult(Of DataContainer)
                    ' A null service result becomes an UnknownError result instead of Nothing, so
                    ' the caller always gets a status here.
                    If instance IsNot Nothing Then
                        result.Status = instance.Status
                        result.Data = instance.Data
                        result.Messages = instance.Messages
                    Else
                        result.Status = DataActionResultStatus.UnknownError
                    End If
                    Return result
                End If

                Dim templateResult As DataActionResult(Of DataContainer) = Nothing
                If MyMetadata IsNot Nothing Then
                    ' A new row supplied by the drilldown is used directly as a successful
                    ' template. Otherwise a template is fetched only when the data object type is
                    ' not None. If neither applies, Nothing is returned.
                    If MyMetadata.Drilldown IsNot Nothing AndAlso MyMetadata.Drilldown.NewRow IsNot Nothing Then
                        templateResult = New DataActionResult(Of DataContainer)
                        templateResult.Status = DataActionResultStatus.Success
                        templateResult.Data = MyMetadata.Drilldown.NewRow
                    Else
                        If MyMetadata.DataObjectType <> DataPart.DataObjectTypeEnum.None Then
                            templateResult = Await coreEx.GetRecordTemplateAsync(Renlarex.Shared.RealTimeData.Common.DataActionRequest.ReadRequest(Me.MyMetadata.DataFullName, PrimaryKey, True), GetSpecificAppContext, System.Threading.CancellationToken.None).ConfigureAwait(False)
                        End If

                    End If
                End If
                If templateResult IsNot Nothing AndAlso templateResult.Data IsNot Nothing Then
                    ' Marks the template data as new through the IsNewTemplateData entry, so it
                    ' can be told apart from a record that was read.
                    templateResult.Data(IsNewTemplateData) = True
                End If
                Return templateResult
            Finally
                ' Parameters are cleared on every exit, including exceptions, so an Action
                ' parameter affects only one call.
                MyBase.Parameters = Nothing
            End Try

        End Function


#Region "CanUpdate-Methods"

        ''' <summary>
        ''' Methode um im laufenden Datenbetrieb neue Prozessdaten dazuzuladen
        ''' </summary>
        ''' <returns></returns>
        Public Overrides Async Function UpdateViewAsync() As System.Threading.Tasks.Task

            SetService()

            Try
                If Content IsNot Nothing AndAlso TypeOf Content Is DataEditPartView Then

                    ' The wait-graphic timer is started before the partial update begins.
                    _waitGraphicTimer.Interval = 500
                    _waitGraphicTimer.Start()

                    ' ConfigureAwait(True) resumes on the captured context after the update, so
                    ' the code that follows runs on the UI thread.
                    Await UpdatePartialAsync(New WorkerIn(Sub() UpdateDetailPart(), Nothing)).ConfigureAwait(True)
                Else
                    ' When the content is not a data-edit view, no update runs and only a busy
                    ' notification is shown.
                    ShowWindowsNotification(PartHelperPublic.GetMessageBusy(MyMetadata))
                End If
            Catch ex As Exception
                ' Exceptions are logged and not rethrown, so callers of UpdateViewAsync never see
                ' a failed update.
                TraceLog.Logger.LogError(ex, "UpdateViewAsync")

            End Try
        End Function

#End Region


#End Region

#End Region

    End Class

End Namespace
