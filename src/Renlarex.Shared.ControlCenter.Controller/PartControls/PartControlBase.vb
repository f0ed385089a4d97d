#Region " Usings "
Imports MarkupConverter
Imports DataField = Renlarex.Shared.RealTimeData.Common.DataPartField
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports Renlarex.Core.Business
Imports System.Threading.Tasks
Imports Renlarex.Core.Data
Imports Renlarex.Core.Localize
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Diagnostics
Imports Renlarex.Core.Net
Imports Renlarex.Core.Permissions
Imports Renlarex.Core.Settings
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.Presentation.Infrastructure.Business
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Exceptions
Imports Renlarex.Shared.ControlCenter.Controller.Export
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.PartControlHelper
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Export
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Open
Imports Renlarex.Shared.ControlCenter.Controller.Shared.RecentList
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Text
Imports Renlarex.Shared.ControlCenter.Export
Imports Renlarex.Shared.RealTimeData.Common.FormulaModel
Imports Renlarex.Core.Tools

#End Region

Namespace PartControls

    Partial Public MustInherit Class PartControlBase : Inherits UserControl
        Implements IPartControl, INotifyPropertyChanged, IDisposable, ILightboxContent

        ' ****************************************************************************************** '
#Region " Private / Internal Classes "
        ' ****************************************************************************************** '

        Protected Class WorkerOut
            ''' <summary>
            ''' Private Backing field for Public Property Data
            ''' </summary>
            Private _Data As Object
            ''' <summary>
            ''' Data Retrieved from DB using the Selector calculated from DataReferences
            ''' </summary>
            ''' <value>
            ''' <remarks></remarks>
            ''' <returns>
            ''' </returns>
            Public Property Data() As Object
                Get
                    Return Me._Data
                End Get
                Set(ByVal value As Object)
                    Me._Data = value
                End Set
            End Property

            ''' <summary>
            ''' Private Backing field for Public Property CancelWorker
            ''' </summary>
            Private _CancelWorker As Boolean
            ''' <summary>
            ''' Cancels results and does not show data
            ''' </summary>
            ''' <value>
            ''' <remarks></remarks>
            ''' <returns>
            ''' </returns>
            Public Property CancelWorker() As Boolean
                Get
                    Return Me._CancelWorker
                End Get
                Set(ByVal value As Boolean)
                    Me._CancelWorker = value
                End Set
            End Property

            ''' <summary>
            ''' Private Backing field for Public Property DebugInfo
            ''' </summary>
            Private _DebugInfo As String
            ''' <summary>
            ''' Debug information of the worker
            ''' </summary>
            ''' <value>
            ''' <remarks></remarks>
            ''' <returns>
            ''' </returns>
            Public Property DebugInfo() As String
                Get
                    Return Me._DebugInfo
                End Get
                Set(ByVal value As String)
                    Me._DebugInfo = value
                End Set
            End Property

            ''' <summary>
            ''' Private Backing field for Public Property SingleRowResult
            ''' </summary>
            Private _SingleRowResult As TwoLinePartResult
            ''' <summary>
            ''' Single Row Results with Text and Image
            ''' </summary>
            ''' <value>
            ''' <remarks></remarks>
            ''' <returns>
            ''' </returns>
            Public Property SingleRowResult() As TwoLinePartResult
                Get
                    Return Me._SingleRowResult
                End Get
                Set(ByVal value As TwoLinePartResult)
                    Me._SingleRowResult = value
                End Set
            End Property

            ''' <summary>
            ''' The failure of the load, Nothing when it succeeded.
            ''' </summary>
            Public Property [Error] As Exception

            ''' <summary>
            ''' The drill-down the load ran with.
            ''' </summary>
            Public Property DrillDownKey As String

            ''' <summary>
            ''' The callback of the update's WorkerIn.
            ''' </summary>
            Public Property Callback As Action

        End Class

        ''' <summary>
        ''' UpdateParameterInput
        ''' </summary>
        ''' <remarks></remarks>
        Public Class WorkerIn

            ''' <summary>
            ''' Private Backing field for Public Property Drilldown
            ''' </summary>
            Private _Drilldown As String
            ''' <summary>
            ''' Drilldown input value
            ''' </summary>
            ''' <value>
            ''' <remarks></remarks>
            ''' <returns>
            ''' </returns>
            Public Property Drilldown() As String
                Get
                    Return Me._Drilldown
                End Get
                Set(ByVal value As String)
                    Me._Drilldown = value
                End Set
            End Property

            ''' <summary>
            ''' Constructor for UpdateParameterInput
            ''' </summary>
            Public Sub New(ByVal updateTicks As Long, ByVal drilldown As String)
                Me.UpdateTicks = updateTicks
                Me.Drilldown = drilldown
            End Sub

            ''' <summary>
            ''' UpdateTicks from the class initialization
            ''' </summary>
            Public Property UpdateTicks As Long

            ''' <summary>
            ''' A prepare of the part with the drill-down parameters of its metadata.
            ''' </summary>
            Public Sub New(ByVal updateTicks As Long, ByVal ddParams As DrilldownParameter)
                Me.UpdateTicks = updateTicks
                Me.DdParams = ddParams
            End Sub

            ''' <summary>
            ''' An update of the part with the drill-down parameters of its metadata.
            ''' </summary>
            Public Sub New(ByVal ignoreHighResourcesFlag As Boolean, ByVal ddParams As DrilldownParameter)
                Me.IgnoreHighResourcesFlag = ignoreHighResourcesFlag
                Me.DdParams = ddParams
            End Sub

            ''' <summary>
            ''' An update after which the callback runs on the part's thread, when it succeeded.
            ''' </summary>
            Public Sub New(ByVal callback As Action, ByVal ddParams As DrilldownParameter)
                Me.Callback = callback
                Me.DdParams = ddParams
            End Sub

            ''' <summary>
            ''' The drill-down parameters the data is loaded with.
            ''' </summary>
            Public Property DdParams As DrilldownParameter

            ''' <summary>
            ''' Loads the data even when the part is marked as needing high resources.
            ''' </summary>
            Public Property IgnoreHighResourcesFlag As Boolean

            Public Property Callback As Action

        End Class

#End Region

        ' ****************************************************************************************** '
#Region "Public: Properties"
        ' ****************************************************************************************** '

        Public WithEvents Metadata As PartMetadata

        ''' <summary>
        ''' DataReferenceCache for this Part
        ''' </summary>
        ''' <value>
        ''' <remarks></remarks>
        ''' <returns>
        ''' </returns>
        Public ReadOnly Property DataReferenceStore() As DataReferenceCache Implements IPartControl.DataReferenceCache

        ''' <summary>
        ''' Access the Current AppContext on this control
        ''' </summary>
        Public Property AppContext As ControlCenterAppContext Implements IPartControl.AppContext

        ''' <summary>
        ''' last update time ticks from LoadView or ProvidePartData
        ''' </summary>
        Public Property LastUpdatedTicks() As Long

        ''' <summary>
        ''' Private backing field for Public Property IsPreview
        ''' </summary>
        Private _IsPreview As Boolean
        ''' <summary>
        ''' IsPreview
        ''' </summary>
        ''' <value>
        ''' <remarks></remarks>
        ''' <returns>
        ''' </returns>
        Public Property IsPreview() As Boolean
            Get
                Return Me._IsPreview
            End Get
            Set(ByVal value As Boolean)
                Me._IsPreview = value
            End Set
        End Property

#End Region

#Region "Public: Events of IPartControl"
#End Region

#Region "Public: Methods of IPartControl"

        ''' <summary>
        ''' Queues a Refresh of the Current Selection
        ''' </summary>
        ''' <remarks></remarks>
        Public Async Function UpdateAsync(ByVal detailed As Boolean, ByVal refresh As Boolean) As Task Implements IPartControl.UpdateAsync
            ' Arguments are passed in the overload's (token, refresh, detailed) order, which
            ' differs from this method's order.
            Await Me.UpdateAsync(CancellationToken.None, refresh, detailed).ConfigureAwait(True)
        End Function

        ''' <summary>
        ''' Refreshes the Current Selection
        ''' </summary>
        Public Async Function UpdateAsync(ByVal cancellationToken As CancellationToken, ByVal refresh As Boolean, ByVal detailed As Boolean) As Task Implements IPartControl.UpdateAsync
            Dim startTime = HighResolutionTimer.Now()

            ' With no metadata the conditional access yields Nothing, which If treats as False.
            ' The update is then skipped, but the title is still notified and the time logged.
            If Me.Metadata?.HasReadPermission Then
                ' Parts flagged for single refresh update only on a detailed request. This early
                ' return also skips NotifyTitle and the time log.
                If Me.Metadata.NeedsSingleRefresh AndAlso Not detailed Then
                    TraceLog.Logger.LogInformation("Update für das Part({0}) wurde aufgrund hohen Ressourcenverbrauchs abgebrochen.", Me.Metadata.KeyValue)
                    Return
                Else
                    Try
                        Await UpdateViewAsync(True, cancellationToken, detailed, True).ConfigureAwait(True)
                    Catch ex As Exception
                        TraceLog.Logger.LogError(ex, "UpdateAsync")
                    End Try
                End If
            End If

            Me.NotifyTitle()
            TraceLog.Logger.LogTime("PartControlBase_Update", startTime, Me.ObjLoggingInfo, String.Empty)
        End Function

        Public Async Function UpdatePartialAsync(ByVal sender As Object) As Task
            Await Me.UpdatePartialAsync(sender, CancellationToken.None).ConfigureAwait(True)
        End Function

        ''' <summary>
        ''' Loads the data for the given WorkerIn again as the part's current async action.
        ''' </summary>
        Public Function UpdatePartialAsync(ByVal sender As Object, ByVal cancellationToken As CancellationToken) As Task
            Return Me.ExecuteAsyncAction(Function(token) Me.UpdatePartialInternalAsync(sender, token), cancellationToken)
        End Function

        ''' <summary>
        ''' Starts UpdatePartialAsync from code that does not await it; failures are logged.
        ''' </summary>
        Protected Sub UpdatePartial(ByVal sender As Object)
            Me.UpdatePartialAsync(sender).VoidAwaitLogError("UpdatePartial")
        End Sub

        Public Overridable Sub SaveChildConfigurations(serverCore As ICore, withUi As Boolean) Implements IPartControl.SaveChildConfigurations
            For Each child In GetAllChildControls()
                ' Each child prepares before its metadata is customized, so the customization sees
                ' the prepared state.
                child.PrepareForSaving()
                Dim childMetadata As PartMetadata = child.CustomizePartMetadataBeforeConfigSave(child.Metadata, serverCore)
                ' Blocks until each child's save finishes, so children are saved one at a time in
                ' order. GetResult rethrows a child's failure, which stops the remaining children.
                SaveChildConfigurationsPrivateAsync(serverCore, child, childMetadata, withUi).GetAwaiter().GetResult()
            Next
        End Sub

        Public Function GetAllChildControls() As PartControlBase() Implements IPartControl.GetAllChildControls
            Return Me.GetAllChildren()
        End Function

#End Region

#Region "Public: send messages to MessageBus"

        Public Sub SearchInMessageBus(searchText As String) Implements IPartControl.SearchInMessageBus
            MessengerInstance.Send(New AppViewChangedSearchDataMessage() With {.SearchText = searchText})
        End Sub

        ''' <summary>
        ''' Updates part with new configuration provided
        ''' </summary>
        ''' <param name="metadata"></param>
        Public Function ApplyNewMetadata(metadata As IPartMetadata) As Task Implements IPartControl.ApplyNewMetadata
            Me.NotifyPartChanged(metadata)
            Return Renlarex.Core.SystemUtilities.TaskUtils.Empty()
        End Function

        Public Overridable Sub PartConfigurationSaved(config As PartMetadata) Implements IPartControl.PartConfigurationSaved
            Me.NotifyPartSaved(config)
        End Sub

        Public Async Function ApplySearchPhraseAsync(searchString As String) As Task Implements IPartControl.ApplySearchPhraseAsync
            Await Me.ApplySearchPhraseInternalAsync(searchString).ConfigureAwait(True)
        End Function

        Public Function BuildConfig() As PartMetadata Implements IPartControl.BuildConfig
            Dim generatedConfig = Me.BuildConfigInternal()
            ' The base BuildConfigInternal returns Nothing, so derived parts must override it or
            ' this line throws.
            generatedConfig.Initialize(Me.Metadata)
            Return generatedConfig
        End Function

#End Region

#Region "Public: events for start / stop channel observer"

        Public Event ChannelObserverStartedEvent(sender As PartControlBase)
        Public Event ChannelObserverStoppedEvent(sender As PartControlBase)

#End Region

#Region "Protected: properties"

        Protected Property SharedParts As IEnumerable(Of Part) Implements IPartControl.SharedParts
        ''' <summary>
        ''' Private backing field for Protected Property IsInitialized
        ''' </summary>
        Private _IsInitialized As Boolean
        Protected Property IsInitialized() As Boolean Implements IPartControl.IsInitialized
            Get
                Return Me._IsInitialized
            End Get
            Set(ByVal value As Boolean)
                Me._IsInitialized = value
            End Set
        End Property


#End Region

#Region "Protected: abstract methods for inherited PartControls"

        ''' <summary>
        ''' Updates the Part View
        ''' <remarks>Loads Data given it is a single refresh action</remarks>
        ''' </summary>
        ''' <param name="loadData">Signals cached behavior if false, if true data is cleared and loaded again</param>
        ''' <param name="detailed">Signals short or detailed behavior, only used for certain parts, ex. Recent List</param>
        ''' <param name="refresh">Signals refresh behavior of DataReferenceCache 
        ''' False = use cached values if possible,
        ''' True = reload values via channel</param>
        Protected Overridable Async Function UpdateViewAsync(ByVal loadData As Boolean, ByVal detailed As Boolean, ByVal refresh As Boolean) As Task
            ' Arguments are passed in the overload's (loadData, token, refresh, detailed) order.
            Await UpdateViewAsync(loadData, CancellationToken.None, refresh, detailed).ConfigureAwait(True)
        End Function

        ''' <summary>
        ''' Updates the Part View
        ''' <remarks>Loads Data given it is a single refresh action</remarks>
        ''' </summary>
        ''' <param name="loadData">Signals cached behavior if false, if true data is cleared and loaded again</param>
        ''' <param name="refresh">Signals refresh behavior of DataReferenceCache 
        ''' False = use cached values if possible,
        ''' True = reload values via channel</param>
        ''' <param name="cancellationToken">cancellationToken</param>
        Protected Overridable Function UpdateViewAsync(ByVal loadData As Boolean, ByVal cancellationToken As CancellationToken, Optional ByVal refresh As Boolean = False, Optional ByVal detailed As Boolean = False) As Task
            Return Renlarex.Core.SystemUtilities.TaskUtils.Empty()
        End Function

        Protected Overridable Function ApplySearchPhraseInternalAsync(searchString As String) As Task
            Return Renlarex.Core.SystemUtilities.TaskUtils.Empty()
        End Function

        ''' <summary>
        ''' BuildConfigInternal
        ''' </summary>
        ''' <returns></returns>
        Protected Overridable Function BuildConfigInternal() As PartMetadata
            Return Nothing
        End Function

#End Region

#Region "Protected: virtual methods for inherited PartControls"

        ''' <summary>
        ''' ExportToExcel
        ''' </summary>
        ''' <param name="file">file name</param>
        Protected Overridable Sub ExportToExcel(ByVal file As String)
            'Implemented by Inherited Part Controls
        End Sub

        ''' <summary>
        ''' Prepares Configuration of Part for Save
        ''' </summary>
        Protected Overridable Sub PrepareForSaving()
            'Implemented by Inherited Part Controls        
        End Sub

        ''' <summary>
        ''' CustomizePartMetadataBeforeConfigSave
        ''' </summary>
        Protected Overridable Function CustomizePartMetadataBeforeConfigSave(metadata As PartMetadata, serverCore As ICore) As PartMetadata
            'Implemented by Inherited Part Controls     
            Return metadata
        End Function

#End Region

#Region "Protected: virtual methods for switch update mode"

        ''' <summary>
        ''' Last returned value from the function SwitchUpdateMode
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Overridable ReadOnly Property SwitchUpdateModeOnly As Boolean
            Get
                Return False
            End Get
        End Property


        Protected Overridable Function SwitchUpdateMode() As Boolean
            Return False
        End Function

#End Region

#Region "Protected: virtual methods for inherited PartControls"

        ''' <summary>
        ''' Loads Data For Part
        ''' </summary>
        Protected Overridable Function LoadPartDataAsync() As Task
            Return Renlarex.Core.SystemUtilities.TaskUtils.Empty()
        End Function

        ''' <summary>
        ''' Access the Config Title
        ''' </summary>
        Protected Overridable ReadOnly Property ConfigTitle As String
            Get
                Return Nothing
            End Get
        End Property

#End Region

#Region "Protected: methods to send messages to MessageBus"

        Protected Sub NotifyPartReadonly(metadata As PartMetadata)
            MessengerInstance.Send(New AppViewReadonlyPartsMessage() With {.Metadata = metadata})
        End Sub

        Protected Sub NotifyPartChanged(metadata As IPartMetadata)
            MessengerInstance.Send(New AppViewChangedPartMessage() With {.Metadata = metadata})
            ' Only NoRefresh is copied onto this part's metadata; Me.Metadata must not be Nothing
            ' here.
            Me.Metadata.NoRefresh = metadata.NoRefresh
        End Sub

        Protected Sub NotifyPartSaved(metadata As PartMetadata)
            MessengerInstance.Send(New AppViewSavedPartMessage() With {.Metadata = metadata})
        End Sub

#End Region

#Region "Protected: data reference entries"

        ''' <summary>
        ''' Loads the combobox entries for the data reference of a data field
        ''' </summary>
        Protected Async Function GetDataFieldEntriesAsync(ByVal dataField As DataField, ByVal refresh As Boolean, ByVal drilldown As String, ByVal cancellationToken As CancellationToken) As Task(Of ObservableCollection(Of DataFieldComboBoxEntry))
            If dataField Is Nothing Then
                Return New ObservableCollection(Of DataFieldComboBoxEntry)()
            End If
            ' An empty selected key means no placeholder entry is ever added for field entries.
            ' ConfigureAwait(False) lets the entries be built off the UI thread, so nothing in
            ' that work may touch UI elements.
            Return Await Me.GetDataFromDataReferenceAsync(dataField.DataReference, "", refresh, drilldown, cancellationToken).ConfigureAwait(False)
        End Function

        ''' <summary>
        ''' Loads the combobox entries for a data reference
        ''' </summary>
        Protected Async Function GetDataFromDataReferenceAsync(ByVal dataReference As DataReference, ByVal selectedKey As String, ByVal refresh As Boolean, ByVal drilldown As String, ByVal cancellationToken As CancellationToken, Optional ByVal expression As Renlarex.Core.Expressions.IExpression = Nothing) As Task(Of ObservableCollection(Of DataFieldComboBoxEntry))
            Dim entries As New ObservableCollection(Of DataFieldComboBoxEntry)()
            If dataReference Is Nothing Then
                Return entries
            End If
            ' References without a key, an uninitialized core and a Nothing result all yield an
            ' empty list without recording an error.
            If String.IsNullOrEmpty(dataReference.KeyValue) Then
                Return entries
            End If

            Try
                Dim core = CoreFactory.GetCore()
                If core.IsInitialized Then
                    Dim rows = Await Me.DataReferenceStore.GetDataAsync(dataReference, drilldown, refresh, cancellationToken, expression).ConfigureAwait(False)
                    If rows Is Nothing Then
                        Return entries
                    End If

                    Dim addSelectedKey = True
                    For Each row In rows
                        Dim indexedValue = String.Empty
                        Dim indexedValueExt = String.Empty
                        Dim indexedSearch = String.Empty
                        Dim fieldValues = New Dictionary(Of String, Object)()

                        ' Fields with Precedence above 0 that exist in the row form the display
                        ' text. The first becomes IndexedValue, the rest are joined into
                        ' IndexedValueExt, and all of them go into IndexedSearch with a trailing
                        ' separator. For example "4711", "Miller", "Berlin" give "4711", "Miller
                        ' –  Berlin" and "4711  –  Miller  –  Berlin  –  ".
                        For Each field In dataReference.Fields.OrderBy(Of Short)(AddressOf GetFieldSortKey)
                            If field.Precedence > 0 AndAlso row.ContainsField(field.Name) Then
                                indexedSearch = indexedSearch & CStr(row(field.Name)) & "  –  "
                                If String.IsNullOrEmpty(indexedValue) Then
                                    indexedValue = CStr(row(field.Name))
                                Else
                                    If Not String.IsNullOrEmpty(indexedValueExt) Then
                                        indexedValueExt &= "  –  "
                                    End If
                                    indexedValueExt &= CStr(row(field.Name))
                                End If
                            End If
                            ' Every field is recorded, including those with precedence 0. A
                            ' duplicate field name makes Add throw, which empties the whole list
                            ' through the catch below.
                            fieldValues.Add(field.Name, row(field.Name))
                        Next

                        Dim entry = New DataFieldComboBoxEntry() With {
                            .IndexedValue = indexedValue,
                            .IndexedValueExt = indexedValueExt,
                            .IndexedSearch = indexedSearch,
                            .IndexedKey = CStr(row(dataReference.KeyFieldName)),
                            .IndexedNormalizedKey = .IndexedKey?.ToLowerInvariant(),
                            .DataReferenceFields = fieldValues
                        }
                        entries.Add(entry)
                        If selectedKey IsNot Nothing AndAlso entry.IndexedKey = selectedKey Then
                            addSelectedKey = False
                        End If
                    Next

                    ' When the selected key is not among the returned rows, an entry with empty
                    ' text is put first so the current selection still has an entry to bind to.
                    If addSelectedKey AndAlso selectedKey IsNot Nothing AndAlso Not String.IsNullOrEmpty(selectedKey) Then
                        Dim selectedEntry = New DataFieldComboBoxEntry() With {
                            .IndexedValue = String.Empty,
                            .IndexedValueExt = String.Empty,
                            .IndexedSearch = String.Empty,
                            .IndexedKey = selectedKey,
                            .IndexedNormalizedKey = .IndexedKey?.ToLowerInvariant()
                        }
                        entries.Insert(0, selectedEntry)
                    End If
                End If
            Catch ex As Exception
                TraceLog.Logger.Error("Fehler beim Holen der Daten für Datenreferenz '" & dataReference.KeyValue & "'")
                Me._dataReferenceLoadError = ex.Message
                entries = New ObservableCollection(Of DataFieldComboBoxEntry)()
            End Try

            Return entries
        End Function

#End Region

#Region "Protected: save configuration"

        ''' <summary>
        ''' Saves the configuration and the recent lists of the part
        ''' </summary>
        Protected Async Function SaveConfigurationPrivate(ByVal core As ICore, ByVal withUi As Boolean) As Task
            ' Preview parts never save anything.
            If Me.IsPreview Then
                Return
            End If

            Dim startTime = HighResolutionTimer.Now()
            Dim saveRecentListsTask As Task(Of SaveRecentListsResponse) = Nothing

            Try
                ' Without UI the metadata is saved as it stands, without PrepareForSaving.
                If withUi Then
                    Me.PrepareForSaving()
                End If
                ' This early return also skips the time log at the end.
                If Not Me.ShouldSaveRecentLists AndAlso Not Me.ShouldSaveConfiguration() Then
                    Return
                End If
                If core Is Nothing Then
                    core = CoreFactory.GetCore()
                End If

                ' With an uninitialized core nothing is saved, and no error is logged.
                If core.IsInitialized Then
                    If Me.ShouldSaveRecentLists Then
                        Dim recentLists = RecentListManager.Instance.GetRecentLists(Nothing)
                        If recentLists IsNot Nothing AndAlso recentLists.Count > 0 Then
                            ' The recent lists are sent without waiting, so they upload while the
                            ' configuration is saved. If the configuration save throws, this task
                            ' is never awaited and the cache is not reset.
                            saveRecentListsTask = core.SaveRecentListsAsync(recentLists, Me.GetSpecificAppContext(), CancellationToken.None)
                        End If
                    End If

                    If Me.ShouldSaveConfiguration() Then
                        ' Children are saved before the parent's own metadata is customized and
                        ' saved.
                        Me.SaveChildConfigurations(core, withUi)
                        Dim configMetadata = Me.CustomizePartMetadataBeforeConfigSave(Me.Metadata, core)
                        core.SavePart(configMetadata, Me.GetSpecificAppContext())
                        Me.PartConfigurationSaved(configMetadata)
                    End If

                    If Me.ShouldSaveRecentLists Then
                        If saveRecentListsTask IsNot Nothing Then
                            Await saveRecentListsTask
                        End If
                        ' The cache is reset only after the upload has finished, and also when
                        ' there were no lists to send.
                        RecentListManager.Instance.ResetRecentListsCache(Nothing)
                    End If
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

            TraceLog.Logger.LogTime("PartControlBase_SaveConfiguration", startTime, String.Format("{0} - WithUi:{1}", Me.ObjLoggingInfo, withUi), String.Empty)
        End Function

        ''' <summary>
        ''' Saves the customized configuration of one child part, as SaveConfigurationPrivate does
        ''' for the part itself; a child without changes is not saved.
        ''' </summary>
        Private Shared Function SaveChildConfigurationsPrivateAsync(ByVal core As ICore, ByVal child As PartControlBase, ByVal childMetadata As PartMetadata, ByVal withUi As Boolean) As Task
            If child.IsPreview OrElse childMetadata Is Nothing OrElse Not child.ShouldSaveConfiguration() Then
                Return Renlarex.Core.SystemUtilities.TaskUtils.Empty()
            End If
            ' Runs on the caller's thread: SaveChildConfigurations waits for each child in turn.
            core.SavePart(childMetadata, child.GetSpecificAppContext())
            child.PartConfigurationSaved(childMetadata)
            Return Renlarex.Core.SystemUtilities.TaskUtils.Empty()
        End Function

#End Region

#Region "Protected: item selection"

        ''' <summary>
        ''' Raises ItemSelectionChanging and returns whether the selection change was canceled
        ''' </summary>
        Protected Async Function OnItemSelectionChangingAsync(ByVal newItem As Object, ByVal oldItem As Object) As Task(Of Boolean)
            Dim args = New ItemSelectionChangingEventArgs(oldItem, newItem)
            ' Handlers can register tasks on the args; all of them are awaited before Cancel is
            ' read, so an async handler can still cancel the change. True means the change is
            ' cancelled.
            RaiseEvent ItemSelectionChanging(Me, args)
            Await args.AwaitTasks()
            Return args.Cancel
        End Function

#End Region

#Region "Protected: async actions"

        ''' <summary>
        ''' Executes an async action after canceling and awaiting the last one
        ''' </summary>
        Protected Async Function ExecuteAsyncAction(ByVal taskFactory As Func(Of CancellationToken, Task), ByVal cancellationToken As CancellationToken) As Task
            TraceLog.LogUIThreadContext(TraceLog.Logger, "Start")
            ' Throws InvalidOperationException off the UI thread. The last-action fields have no
            ' locking and rely on every access running on the dispatcher thread, which
            ' ConfigureAwait(True) keeps after each await.
            Me.Dispatcher.VerifyAccess()

            Dim actionCancellationTokenSource = New CancellationTokenSource()
            Dim actionToken = actionCancellationTokenSource.Token
            ' The previous action's token is cancelled and replaced before that action is awaited,
            ' so a further call arriving during the await cancels this call in turn. This field is
            ' shared with PrepareAsync, so a prepare and an action cancel each other.
            If Me._lastCancellationTokenSource IsNot Nothing Then
                Me._lastCancellationTokenSource.Cancel()
            End If
            Me._lastCancellationTokenSource = actionCancellationTokenSource

            If Me._lastAction IsNot Nothing Then
                Try
                    ' Failures of the previous action are logged and swallowed, so they never stop
                    ' the new action from starting.
                    Await Me._lastAction.ConfigureAwait(True)
                Catch ex As Exception
                    TraceLog.Logger.LogWarning("Last action await failed with exception:{0}{1}", Environment.NewLine, ex)
                End Try
                TraceLog.LogUIThreadContext(TraceLog.Logger, "After await last action")
            End If

            Dim currentAction As Task = Nothing
            Try
                ' The linked token is cancelled by either the next ExecuteAsyncAction or
                ' PrepareAsync call or by the caller's token.
                Using linkedSource = CancellationTokenSource.CreateLinkedTokenSource(actionToken, cancellationToken)
                    ' Throws OperationCanceledException before the factory runs if a newer call
                    ' has already replaced this one while the previous action was being awaited,
                    ' or if the caller's token is cancelled.
                    linkedSource.Token.ThrowIfCancellationRequested()
                    currentAction = taskFactory.Invoke(linkedSource.Token)
                    Me._lastAction = currentAction
                    Await currentAction.ConfigureAwait(True)
                End Using
            Finally
                ' Fields are cleared only if they still belong to this call, so a newer call's
                ' token source and task are never wiped out here.
                If Me._lastCancellationTokenSource Is actionCancellationTokenSource Then
                    Me._lastCancellationTokenSource = Nothing
                End If
                If Me._lastAction Is currentAction Then
                    Me._lastAction = Nothing
                End If
                TraceLog.LogUIThreadContext(TraceLog.Logger, "End")
            End Try
        End Function

        ''' <summary>
        ''' As ExecuteAsyncAction. With skipInitializeTask the action is the part's initialization itself:
        ''' it runs at once, beside the running prepare or action, which it neither cancels nor awaits.
        ''' actionName names the action in the log.
        ''' </summary>
        Protected Function ExecuteAsyncAction(ByVal taskFactory As Func(Of CancellationToken, Task), ByVal cancellationToken As CancellationToken, ByVal actionName As String, ByVal skipInitializeTask As Boolean) As Task
            If Not skipInitializeTask Then
                Return Me.ExecuteAsyncAction(taskFactory, cancellationToken)
            End If
            TraceLog.Logger.LogVerbose("Execute {0}", actionName)
            Return taskFactory.Invoke(cancellationToken)
        End Function

        ''' <summary>
        ''' Cancels the last async action and waits for it
        ''' </summary>
        Protected Async Function CancelAsyncActionAsync() As Task
            TraceLog.LogUIThreadContext(TraceLog.Logger, "Start")
            Me.Dispatcher.VerifyAccess()

            If Me._lastCancellationTokenSource IsNot Nothing Then
                Me._lastCancellationTokenSource.Cancel()
                Me._lastCancellationTokenSource = Nothing
            End If

            If Me._lastAction IsNot Nothing Then
                Try
                    Await Me._lastAction.ConfigureAwait(True)
                Catch ex As OperationCanceledException
                    TraceLog.Logger.LogInformation("Last action await cancel succeded:{0}{1}", Environment.NewLine, ex)
                Catch ex As Exception
                    TraceLog.Logger.LogWarning("Last action await failed with exception:{0}{1}", Environment.NewLine, ex)
                End Try
                TraceLog.LogUIThreadContext(TraceLog.Logger, "After await last action")
            End If
        End Function

        ''' <summary>
        ''' Waits for the last async action
        ''' </summary>
        Protected Async Function WaitForAsyncActionAsync() As Task
            TraceLog.LogUIThreadContext(TraceLog.Logger, "Start")
            Me.Dispatcher.VerifyAccess()

            If Me._lastAction IsNot Nothing Then
                Try
                    Await Me._lastAction.ConfigureAwait(True)
                Catch ex As OperationCanceledException
                    TraceLog.Logger.LogInformation("Last action await cancelled:{0}{1}", Environment.NewLine, ex)
                Catch ex As Exception
                    TraceLog.Logger.LogWarning("Last action await failed with exception:{0}{1}", Environment.NewLine, ex)
                End Try
                TraceLog.LogUIThreadContext(TraceLog.Logger, "After await last action")
            End If
        End Function

#End Region

#Region "Protected: partial update"

        Protected Async Function UpdatePartialInternalAsync(ByVal sender As Object, ByVal cancellationToken As CancellationToken) As Task
            TraceLog.LogUIThreadContext(TraceLog.Logger, "Start")

            Dim result As WorkerOut
            Try
                ' ConfigureAwait(True) brings the continuation back to the UI thread, which the
                ' Content assignments below require.
                result = Await Me.UpdatePartialBackgroundWorkAsync(sender, cancellationToken, Me.WorkerProgress).ConfigureAwait(True)
                TraceLog.LogUIThreadContext(TraceLog.Logger, "After Await UpdatePartialBackgroundWork")
            Catch ex As OperationCanceledException
                TraceLog.LogUIThreadContext(TraceLog.Logger, "Catch Operation Canceled Exception")
                ' Logged at Debug when this call's own token was cancelled and at Information when
                ' the cancellation came from elsewhere.
                TraceLog.Logger.WithFuncCtx().Log(If(cancellationToken.IsCancellationRequested, LoggingLevel.Debug, LoggingLevel.Information), ex.ToString())
                ' A cancellation becomes a cancelled result and still goes through the completion
                ' step.
                result = New WorkerOut() With {.CancelWorker = True}
            Catch ex As Exception
                TraceLog.LogUIThreadContext(TraceLog.Logger, "Catch Exception")
                If TypeOf ex Is InvalidLicenseException Then
                    TraceLog.Logger.WithFuncCtx().LogWarning(ex.ToString())
                    MyBase.Content = New ErrorGraphic(My.Resources.MissingLicense)
                Else
                    TraceLog.Logger.WithFuncCtx().LogError(ex.ToString())
                    MyBase.Content = New ErrorGraphic(ex.Message)
                End If
                Me.NotifyAsyncLoadCompleted(False, True)
                ' On error the completion step is skipped; the load is reported as failed, not
                ' cancelled.
                Return
            End Try

            ' A cancellation that arrives after the work has finished still marks the result as
            ' cancelled.
            If Not result.CancelWorker Then
                result.CancelWorker = cancellationToken.IsCancellationRequested
            End If
            Dim hasError = Not Me.TryUpdatePartialCompletion(result)
            Me.NotifyAsyncLoadCompleted(result.CancelWorker OrElse cancellationToken.IsCancellationRequested, hasError)
            TraceLog.LogUIThreadContext(TraceLog.Logger, "End")
        End Function

        Protected Async Function UpdatePartialBackgroundWorkAsync(ByVal sender As Object, ByVal cancellationToken As CancellationToken, ByVal progress As Object) As Task(Of WorkerOut)
            Dim startTime = HighResolutionTimer.Now()
            Dim resultData As Object = Nothing
            Dim cancelWorker As Boolean = False
            Dim debugInfo As String = ""

            Try
                ' Missing metadata counts as a cancellation. A cancelled token or missing read
                ' permission instead returns a result with no data that is not marked cancelled.
                If Me.Metadata Is Nothing Then
                    TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                    cancelWorker = True
                ElseIf Not cancellationToken.IsCancellationRequested AndAlso Me.Metadata.HasReadPermission Then
                    ' The timer is stopped before the work starts.
                    Me.StopTimer()
                    ' After this await the method may continue off the UI thread, so it must not
                    ' touch UI elements.
                    Dim workResult = Await Me.UpdatePartialDoWorkWithDebugInfoAsync(sender, cancellationToken, progress, debugInfo).ConfigureAwait(False)
                    resultData = workResult.Item1
                    debugInfo = workResult.Item2
                End If

                Return New WorkerOut() With {.CancelWorker = cancelWorker, .DebugInfo = debugInfo, .Data = resultData, .DrillDownKey = GetDrillDownKey(TryCast(sender, WorkerIn)), .Callback = If(TypeOf sender Is WorkerIn, DirectCast(sender, WorkerIn).Callback, Nothing)}
            Finally
                ' The time is logged on every path, including exceptions.
                TraceLog.Logger.LogTime("PartControlBase_Worker_DoWork_Update", startTime, Me.ObjLoggingInfo, String.Empty)
            End Try
        End Function

        Protected Async Function UpdatePartialDoWorkWithDebugInfoAsync(ByVal sender As Object, ByVal cancellationToken As CancellationToken, ByVal progress As Object, ByVal debugInfo As String) As Task(Of Tuple(Of Object, String))
            ' The debugInfo passed in is returned unchanged; only the first item comes from the
            ' work.
            Return New Tuple(Of Object, String)(Await Me.UpdatePartialDoWorkAsync(sender, cancellationToken, progress), debugInfo)
        End Function

#End Region

#Region "Public: prepare"

        ''' <summary>
        ''' Loads the data and creates the view of the part
        ''' </summary>
        Public Async Function PrepareAsync(ByVal updateTicks As Long, Optional ByVal ignoreHighResourcesFlag As Boolean = False) As Task
            Try
                TraceLog.LogUIThreadContext(TraceLog.Logger, "Start")

                Dim prepareCancellationTokenSource = New CancellationTokenSource()
                Dim cancellationToken = prepareCancellationTokenSource.Token
                ' Starting a prepare cancels any running prepare or action. It also clears the
                ' data reference cache, so rows from the cancelled load are not reused.
                If Me._lastCancellationTokenSource Is Nothing Then
                    Me._lastCancellationTokenSource = prepareCancellationTokenSource
                Else
                    Me._lastCancellationTokenSource.Cancel()
                    Me._lastCancellationTokenSource = prepareCancellationTokenSource
                    Me.ClearDataReferenceStore()
                End If

                ' Leaves the cache one request below the configured limit, for example a setting
                ' of 4 gives 3 worker tasks.
                Me.DataReferenceStore.WorkerTasks = LocalConfigSettings.MaxSyncAppServerRequestsParallel - 1

                Dim prepareTask = Me.PrepareBackgroundWorkAsync(New WorkerIn(updateTicks, Me.Metadata.Drilldown) With {.IgnoreHighResourcesFlag = ignoreHighResourcesFlag}, cancellationToken, Me.WorkerProgress)
                ' The continuation is attached whether the background work succeeds, fails or is
                ' cancelled, because ContinueWith runs on every outcome by default.
                prepareTask.ContinueWith(AddressOf OnPrepareBackgroundWorkCompleted).VoidAwait()

                If Me.LoadPartDataParallel AndAlso Not Me._dataReferenceCachePreloadsInitialized Then
                    Me.PreloadDataReferenceCache(cancellationToken)
                End If

                ' The view is created alongside the data load; it receives the prepare task so it
                ' can wait for the data itself.
                Dim precreateTask = Me.PrecreatePartViewAsync(prepareTask, cancellationToken)
                precreateTask.ContinueWith(AddressOf OnPrecreatePartViewCompleted).VoidAwait()

                Dim result = Await prepareTask
                TraceLog.LogUIThreadContext(TraceLog.Logger, "After PrepareBackgroundWork awaited")

                Dim partView = Await precreateTask
                TraceLog.LogUIThreadContext(TraceLog.Logger, "After PrecreatePartView")

                ' Set by GetDataFromDataReferenceAsync when a reference fails to load during this
                ' prepare. Raising it here shows the error graphic instead of a part with
                ' incomplete selection lists.
                If Me._dataReferenceLoadError IsNot Nothing Then
                    Throw New Exception(Me._dataReferenceLoadError)
                End If

                ' A cancellation that arrives after the background work has finished still counts
                ' as cancelled.
                result.CancelWorker = result.CancelWorker OrElse cancellationToken.IsCancellationRequested
                Dim completed = Await Me.TryPrepareCompletionAsync(result, partView)
                Dim hasError = Not completed
                Me.NotifyAsyncLoadCompleted(result.CancelWorker OrElse cancellationToken.IsCancellationRequested, hasError)

                ' Clears the field only if no newer prepare or action has replaced this token
                ' source.
                If Me._lastCancellationTokenSource Is prepareCancellationTokenSource Then
                    Me._lastCancellationTokenSource = Nothing
                End If
            Catch ex As OperationCanceledException
                TraceLog.LogUIThreadContext(TraceLog.Logger, "Catch Operation Cancelled Exception")
                Me.NotifyAsyncLoadCompleted(True, False)
                Return
            Catch ex As Exception
                TraceLog.LogUIThreadContext(TraceLog.Logger, "Catch Exception")
                ' License failures show the localized missing-license text and are logged as
                ' warnings; other errors show the raw exception message.
                If TypeOf ex Is InvalidLicenseException Then
                    TraceLog.Logger.LogWarning(My.Resources.MissingLicense)
                    MyBase.Content = New ErrorGraphic(My.Resources.MissingLicense)
                Else
                    TraceLog.Logger.LogError("PartControlBase.Prepare: Das Element konnte nicht initialisiert werden. {0}", ex)
                    MyBase.Content = New ErrorGraphic(ex.Message)
                End If
                Me.NotifyAsyncLoadCompleted(False, True)
                Return
            End Try

            TraceLog.LogUIThreadContext(TraceLog.Logger, "End")
        End Function

#End Region

#Region " Protected Enums "

        ''' <summary>
        ''' Represents status of the async Prepare Action. Confirmation for Canceled or Completed must not be awaited/canceled. Use a timer instead if there is no other way.
        ''' </summary>
        Protected Enum AsyncActionStatus

            NotStarted
            Running_WaitingToAskForConfirmationCancel
            Running_ConfirmedCancel
            Running_WaitingToAskForConfirmationComplete
            Running_ConfirmCompleteExpireTimeShort
            Running_ConfirmCompleteExpireTimeLong
            Running_ConfirmedComplete
            CompletedWithError
            Canceled

        End Enum

#End Region

        Protected mainCancellationToken As CancellationTokenSource = Nothing
        Protected _lastAsyncActionSubTaskStatus As Dictionary(Of String, AsyncActionStatus)
        Protected _lastAsyncActionSubTask As Dictionary(Of String, Task)
        Protected _lastAsyncActionSubTaskCancellationToken As Dictionary(Of String, CancellationTokenSource)

#Region " Protected InstanceVariables "

        ''' <summary>
        ''' Backgroundworker for getting data async
        ''' </summary>
        ''' <remarks></remarks>
        Protected _worker As BackgroundWorker

        ''' <summary>
        ''' Backgroundworker for getting single-row data async
        ''' </summary>
        ''' <remarks></remarks>
        Protected _partialUpdateAsyncQueue As New List(Of BackgroundWorker)

        ''' <summary>
        ''' Signals Async Load Completed
        ''' </summary>
        ''' <remarks>Set with true only by partcontrols which can load async, set to False here if there is no async load. This is important for the Recent List Update Progress to skip Parts that dont load async</remarks>
        Protected IsLoadingAsync As Boolean? = Nothing

        ''' <summary>
        ''' Listener-to-UpdatePartial - Sender Mapping for UpdatePartial
        ''' </summary>
        ''' <remarks>This makes it possible to update on more then one listener id for each message received ex. security change</remarks>
        Private _updateListenerMapping As IDictionary(Of Type, Type())

        ''' <summary>
        ''' Holds flag if Datareference cache preloads are initialized
        ''' </summary>
        ''' <remarks></remarks>
        Protected _dataReferenceCachePreloadsInitialized As Boolean

        ''' <summary>
        ''' Receives indication from DataReferenceCache if Server load failed (with permission exception, etc)
        ''' </summary>
        ''' <remarks></remarks>
        Protected _dataReferenceLoadError As String

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' Constructor provides instance of new datareferencecache
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Each part gets its own cache, so cached rows are not shared between parts.
            _DataReferenceStore = New DataReferenceCache()
        End Sub

        ''' <summary>
        ''' Sets the Data Reference for the Part
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Initialize(ByVal metadata As IPartMetadata, ByVal refresh As Boolean) Implements IPartControl.Initialize
            ' Throws InvalidCastException if the metadata is not a PartMetadata.
            Me.Metadata = CType(metadata, PartMetadata)
        End Sub

        'Method which checks if the update methode should be executed or not (based on which messageType the update was triggered)
        Public Function ContainsMatch(message As Object) As Boolean
            'Check if MessengerInstance.Register used <type> as a parameter
            'If true, the recipient action will be invoked if the property that was changed equals message.
            'Otherwise the recipient action will be invoked for any property that is changed.
            Dim messageType = message.GetType()
            ' Cascade recent list messages always trigger an update, regardless of the listener
            ' mapping.
            If messageType Is GetType(CascadeUpdateRecentListMessage) Then Return True
            ' The mapping is fetched once and kept. If GetUpdateListener returns Nothing, it is
            ' asked again on every message and no match is found.
            If _updateListenerMapping Is Nothing Then _updateListenerMapping = Me.GetUpdateListener()
            Return _updateListenerMapping IsNot Nothing AndAlso CascadeUpdateRecentListMessage.IsCascadeMessageSenderMatch(messageType, _updateListenerMapping)
        End Function

#End Region

    End Class
End Namespace
