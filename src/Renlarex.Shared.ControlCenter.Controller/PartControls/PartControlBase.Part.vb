Imports System.ComponentModel
Imports System.Threading
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls

    ''' <summary>
    ''' The part side of PartControlBase that the part controls build on: the host, the metadata given at
    ''' construction, and the overridable steps (load data, build the view, properties, dialogs) whose base
    ''' versions do nothing or give the neutral answer.
    ''' </summary>
    Partial Public MustInherit Class PartControlBase

        Private _host As IHost

        Public Sub New(host As IHost, metadata As Part, isPreview As Boolean)
            Me.New()
            _host = host
            Me.Metadata = metadata
            Me.IsPreview = isPreview
            ServiceManager.Current.Add(_serviceGuid, New [Shared].BasePartService() With {.Metadata = metadata})
        End Sub

        Private ReadOnly _serviceGuid As Guid = Guid.NewGuid()

        ''' <summary>
        ''' The key of the part's BasePartService in the ServiceManager.
        ''' </summary>
        Public ReadOnly Property ServiceGuid As Guid Implements IPartControl.ServiceGuid
            Get
                Return _serviceGuid
            End Get
        End Property

        ''' <summary>
        ''' The service key of the part this part is the detail of (master-detail, data search).
        ''' </summary>
        Public Property ParentServiceGuid As Guid Implements IPartControl.ParentServiceGuid

        Private ReadOnly Property PartMetadata As Part Implements IPartControl.Metadata
            Get
                Return Me.Metadata
            End Get
        End Property

        ''' <summary>
        ''' The host the part is shown in.
        ''' </summary>
        Public Property Host As IHost Implements IPartControl.Host
            Get
                Return _host
            End Get
            Protected Set(value As IHost)
                ' Parts clear it when they are released.
                _host = value
            End Set
        End Property

        ''' <summary>
        ''' The title of the part, from its metadata, after the container's TitleAddon.
        ''' </summary>
        Public Overridable ReadOnly Property Title As String Implements IPartControl.Title
            Get
                Return TitleAddon & If(Me.Metadata IsNot Nothing, Me.Metadata.Title, String.Empty)
            End Get
        End Property

        ''' <summary>
        ''' The named parameters the part was opened with (drill-down, data edit actions).
        ''' </summary>
        Public Property Parameters As NamedParameters Implements IPartControl.Parameters

#Region "Interfaces of the part control"

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Protected Sub NotifyPropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub

        Public Event CloseLightboxEvent(sender As Object, e As EventArgs) Implements ILightboxContent.CloseLightboxEvent
        Public Event CloseLightboxIfValidEvent(sender As Object, e As EventArgs) Implements ILightboxContent.CloseLightboxIfValidEvent

        ''' <summary>
        ''' A part shown in a light box closes without asking.
        ''' </summary>
        Public Overridable Function CanClose() As Boolean Implements ILightboxContent.CanClose
            Return True
        End Function

        Private ReadOnly Property LightboxContent As UIElement Implements ILightboxContent.Content
            Get
                Return Me
            End Get
        End Property

        Public Overridable Sub ClearViewForCaching() Implements IPartControl.ClearViewForCaching
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Me.Release()
            ServiceManager.Current.Remove(_serviceGuid)
        End Sub

#End Region

#Region "Overridable steps"

        Public Overridable Sub Initialize() Implements IPartControl.Initialize
        End Sub

        Public Overridable Sub Release() Implements IPartControl.Release
        End Sub

        Public Overridable Sub Activate() Implements IPartControl.Activate
        End Sub

        Public Overridable Sub Deactivate() Implements IPartControl.Deactivate
        End Sub

        ''' <summary>
        ''' Loads the part's data and builds its view (PrepareAsync); a part that asked for it
        ''' (ReloadMetadataOnPrepare) first reads its metadata again with its parameters.
        ''' </summary>
        Public Overridable Sub Prepare(Optional ignoreHighResourcesFlag As Boolean = False) Implements IPartControl.Prepare
            If ReloadMetadataOnPrepare Then
                ReloadMetadataOnPrepare = False
                Dim reloaded = GetCoreWithException().GetPartWithChildren(Me.Metadata.KeyValue, Me.Metadata.Type, Me.Metadata.ConfigurationId, Me.Metadata.NamedParameters, Me.GetSpecificAppContext())
                If reloaded IsNot Nothing Then
                    reloaded.Title = Me.Metadata.Title
                    reloaded.Drilldown = Me.Metadata.Drilldown
                    reloaded.Layout = Me.Metadata.Layout
                    Me.Metadata = CType(reloaded, PartMetadata)
                End If
            End If
            Me.LastUpdatedTicks = Date.Now.Ticks
            Renlarex.Core.Tools.TaskExtensions.VoidAwaitLogError(Me.PrepareAsync(Me.LastUpdatedTicks, ignoreHighResourcesFlag), "Prepare")
        End Sub

        Public Overridable Sub Notify(token As String) Implements IPartControl.Notify
        End Sub

        Public Overridable ReadOnly Property CanEditProperties As Boolean Implements IPartControl.CanEditProperties
            Get
                Return False
            End Get
        End Property

        Public Overridable Sub OpenProperties() Implements IPartControl.OpenProperties
        End Sub

        Public Overridable ReadOnly Property CanClosePart As Boolean Implements IPartControl.CanClosePart
            Get
                Return True
            End Get
        End Property

        Public Overridable ReadOnly Property CanMinimizePanel As Boolean Implements IPartControl.CanMinimizePanel
            Get
                Return True
            End Get
        End Property

        Public Overridable ReadOnly Property CanMaximizePanel As Boolean Implements IPartControl.CanMaximizePanel
            Get
                Return True
            End Get
        End Property

        Public Overridable ReadOnly Property CanSwitchView As Boolean Implements IPartControl.CanSwitchView
            Get
                Return False
            End Get
        End Property

        Public Overridable Sub SwitchView() Implements IPartControl.SwitchView
        End Sub

        Public Overridable Sub CloseDialog()
        End Sub

        Public Overridable Sub MaximizeDialog()
        End Sub

        Public Overridable Sub MinimizeDialog()
        End Sub

        Public Overridable Sub CloseMainLightbox() Implements IPartControl.CloseMainLightbox
        End Sub

        Public Overridable Sub ShowWindowsNotification(text As String)
        End Sub

        Public Overridable ReadOnly Property IsDialogIsCurrentlyCached As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overridable Function PrepareToGetCachedForEmptyReopen() As Boolean Implements IPartControl.PrepareToGetCachedForEmptyReopen
            Return False
        End Function

        Public Overridable Function PrepareReopenAsync() As Task
            Return Task.FromResult(True)
        End Function

        Public Overridable Sub PrepareReopenFinished() Implements IPartControl.PrepareReopenFinished
        End Sub

        ''' <summary>
        ''' The application context of the host, which parts with their own context replace.
        ''' </summary>
        Public Overridable Function GetSpecificAppContext() As ApplicationContext Implements IPartControl.GetSpecificAppContext
            Return If(Me.Host IsNot Nothing, Me.Host.AppInfo, Nothing)
        End Function

        ''' <summary>
        ''' True when the host and its application context are there.
        ''' </summary>
        Friend Function IsAppInfoAvailable() As Boolean
            Return Me.Host IsNot Nothing AndAlso Me.Host.AppInfo IsNot Nothing
        End Function

        ''' <summary>
        ''' The correlation id of the host's application context for log entries; empty without one.
        ''' </summary>
        Friend Function TryGetAppInfoCorrelationId() As String
            Return If(IsAppInfoAvailable(), Me.Host.AppInfo.CorrelationId, "")
        End Function

        ''' <summary>
        ''' Loads the data again on the calling thread and hands it to UpdateSynchronousCompleted.
        ''' </summary>
        Public Sub UpdateSynchronous()
            UpdateSynchronousCompleted(LoadData(New WorkerIn(Me.LastUpdatedTicks, Me.Metadata.Drilldown), CancellationToken.None, Nothing))
        End Sub

        ''' <summary>
        ''' Opens the report part with the given key with the given parameters (macro OpenReport).
        ''' </summary>
        Public Sub OpenReport(partKey As String, inParameters As NamedParameters, suppressSelectionDialog As Boolean)
            Dim factory As New PartFactory(Me.Host)
            Dim reportMetadata = CType(factory.GetPartMetadata(partKey), ReportPart)
            reportMetadata.NamedParameters = inParameters
            CType(factory.CreatePartControl(reportMetadata, False), Report.ReportPartControl).OpenReport()
        End Sub

        Public Overridable Function GetMasterDetailParameters() As NamedParameters
            Return Nothing
        End Function

        Public Overridable Function GetMacroRecordCreateInfoAsync(Optional includeChildDefaultValues As Boolean = False) As Task(Of Object)
            Return Task.FromResult(Of Object)(Nothing)
        End Function

        Protected Overridable Sub RaiseOnClosePart()
        End Sub

        Protected Overridable Function GetKeyFields() As List(Of FieldElement)
            Return New List(Of FieldElement)()
        End Function

        Protected Overridable Function UseColumnForGetData([field] As FieldElement) As Boolean
            Return True
        End Function

        Protected Overridable Function GetRecordCountAsDisplayString() As String
            Return String.Empty
        End Function

        Protected Overridable Function ShouldSaveConfiguration() As Boolean
            Return Me.Metadata IsNot Nothing AndAlso Me.Metadata.HasChanges
        End Function

        Protected Overridable Function InitializeCoreAsync() As Task
            Return Task.FromResult(True)
        End Function

        Protected Overridable Sub PreloadDataReferenceCache(cancellationToken As CancellationToken)
        End Sub

        ''' <summary>
        ''' Loads the data of the part on a worker; the base part has none.
        ''' </summary>
        Protected Overridable Function LoadData(workerIn As WorkerIn, ByRef cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress)) As Object
            Return Nothing
        End Function

        Protected Overridable Function LoadDataAsync(workerIn As WorkerIn, cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress)) As Task(Of Object)
            Return Task.FromResult(LoadData(workerIn, cancellationToken, progress))
        End Function

        ''' <summary>
        ''' Loads the data of the part, reloading cached references when refresh is set.
        ''' </summary>
        Protected Overridable Function LoadDataAsync(workerIn As WorkerIn, cancellationToken As CancellationToken, refresh As Boolean) As Task(Of Object)
            Return LoadDataAsync(workerIn, cancellationToken, CType(Nothing, IProgress(Of PartControlProgress)))
        End Function

        ''' <summary>
        ''' Loads the data again and rebuilds the view.
        ''' </summary>
        Public Overridable Function UpdateViewAsync() As Task
            Return UpdateViewAsync(True, CancellationToken.None)
        End Function

        Protected Overridable Function PrecreatePartViewAsync(cancellationToken As CancellationToken) As Task(Of Object)
            Return Task.FromResult(Of Object)(Nothing)
        End Function

        ''' <summary>
        ''' Builds the view while the data loads; parts that need no data for it ignore the load task.
        ''' A part that builds its view only in InitializeView (it does not support the overload
        ''' without the load task) gets Nothing.
        ''' </summary>
        Protected Overridable Function PrecreatePartViewAsync(loadDataAwaitable As Task(Of WorkerOut), cancellationToken As CancellationToken) As Task(Of Object)
            Try
                Return PrecreatePartViewAsync(cancellationToken)
            Catch ex As NotSupportedException
                Return Task.FromResult(Of Object)(Nothing)
            End Try
        End Function

        Protected Overridable Sub InitializeView(dataIn As Object)
        End Sub

        Protected Overridable Sub InitializeView(dataIn As Object, precreatePartViewResult As Object)
            InitializeView(dataIn)
        End Sub

        Protected Overridable Function InitializeViewAsync(dataIn As Object, precreatePartViewResult As Object) As Task
            InitializeView(dataIn, precreatePartViewResult)
            Return Task.FromResult(True)
        End Function

        Protected Overridable Function UpdatePartialDoWorkAsync(workerIn As WorkerIn, cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress)) As Task(Of Object)
            Return LoadDataAsync(workerIn, cancellationToken, progress)
        End Function

        Protected Overridable Async Function UpdatePartialDoWorkWithDebugInfoAsync(workerIn As WorkerIn, cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress), debugInfo As String) As Task(Of Tuple(Of Object, String))
            Dim data = Await UpdatePartialDoWorkAsync(workerIn, cancellationToken, progress)
            Return Tuple.Create(data, debugInfo)
        End Function

        Protected Overridable Sub UpdatePartialCompleted(workerOut As WorkerOut)
        End Sub

        Protected Overridable Sub UpdateSynchronousCompleted(dataIn As Object)
        End Sub

        Protected Overridable Function UpdateOnLoadAsync(searchText As String, autoSearch As Boolean, cancellationToken As CancellationToken) As Task
            Return Task.FromResult(True)
        End Function

#End Region

    End Class

End Namespace
