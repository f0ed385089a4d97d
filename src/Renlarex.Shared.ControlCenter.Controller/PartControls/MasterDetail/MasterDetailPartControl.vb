Imports Renlarex.Shared.SData.Client
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.MasterDetail.View
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Selection
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Utilities


Namespace PartControls.MasterDetail
    ''' <summary>
    ''' Part control class for maser detail parts.
    ''' </summary>
    Public Class MasterDetailPartControl
        Inherits PartControlBase

#Region "Fields"

        ''' <summary>
        ''' The view of the MasterDetail part.
        ''' </summary>
        Private _view As MasterDetailPartView

        ''' <summary>
        ''' The view model for the MasterDetail part.
        ''' </summary>
        Private _viewModel As MasterDetailPartViewModel = New MasterDetailPartViewModel(Me)

        ''' <summary>
        ''' This keeps the selection control between dialog openings. It is handed to the dialog and
        ''' taken back afterwards.
        ''' </summary>
        Private _selectionControl As SelectionPartControl

#End Region

#Region "Events"

        ''' <summary>
        ''' Event handlers for close part programmatically.
        ''' </summary>
        Public Event ClosePartProgrammatically As EventHandler

        ''' <summary>
        ''' Event handler for maximizing partcontrol programmatically.
        ''' </summary>
        Public Event MaximizePartProgrammatically As EventHandler

        ''' <summary>
        ''' Event handler for minimizing partcontrol programmatically.
        ''' </summary>
        Public Event MinimizePartProgrammatically As EventHandler

#End Region

#Region "Ctr and Dtr"

        ''' <summary>
        ''' Constructor for MasterDetail part.
        ''' </summary>
        ''' <param name="host">The reference to the main host.</param>
        ''' <param name="metadata">The metadata of the MasterDetail.</param>
        ''' <param name="isPreview"></param>
        Public Sub New(host As IHost, metadata As MasterDetailPart, isPreview As Boolean)
            MyBase.New(host, metadata, isPreview)
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Returns the metadata of this part casted as a MasterDetailPart
        ''' </summary>
        Public ReadOnly Property MyMetadata As Renlarex.Shared.RealTimeData.Common.MasterDetailPart
            Get
                ' This relies on the stored metadata being a MasterDetailPart; the conversion
                ' throws otherwise.
                Return Me.Metadata
            End Get
        End Property

        ''' <summary>
        ''' The original parameters of the selection of the master part
        ''' <para >Contains the drilldown parameters of the master part used to update the detail parts </para>
        ''' </summary>
        Public Property MasterDrilldownParams As DrilldownParameter = Nothing

#End Region

#Region "Public methods"

        ''' <summary>
        ''' Initializes this instance.
        ''' </summary>
        Public Overrides Sub Initialize()
            MyBase.Initialize()
            If Metadata Is Nothing Then
                Return
            End If

            SetService()
        End Sub

        ''' <summary>
        ''' Releases the master and the detail parts of the current view model.
        ''' </summary>
        Private Sub ReleaseMasterAndDetails()
            If _viewModel.Master IsNot Nothing Then
                If TypeOf _viewModel.Master Is DataEditPartControl Then
                    Dim ctrlDataEdit As DataEditPartControl = CType(_viewModel.Master, DataEditPartControl)
                    ' The lightbox and forwarded events are detached before the master is
                    ' released, so the released master can no longer reach this tile.
                    ctrlDataEdit.LightBox = Nothing

                    RemoveHandler ctrlDataEdit.ClosePartProgrammatically, AddressOf OnClosePartProgrammatically
                    RemoveHandler ctrlDataEdit.MaximizePartProgrammatically, AddressOf OnMaximizePartProgrammatically
                    RemoveHandler ctrlDataEdit.MinimizePartProgrammatically, AddressOf OnMinimizePartProgrammatically
                End If

                RemoveHandler _viewModel.Master.ItemSelected, AddressOf OnMasterItemSelected
                RemoveHandler _viewModel.Master.AsyncLoadCompleted, AddressOf OnMasterAsyncLoadCompleted
                _viewModel.Master.Release()
                _viewModel.Master = Nothing
            End If
            If _viewModel.Details IsNot Nothing Then
                For Each detail In _viewModel.Details
                    detail.Release()
                    detail = Nothing
                Next
            End If
        End Sub

        ''' <summary>
        ''' Releases this instance.
        ''' </summary>
        Public Overrides Sub Release()
            If _viewModel IsNot Nothing Then
                ReleaseMasterAndDetails()
                ' After this point Notify, CanClosePart and UpdateViewAsync must not be called,
                ' because they read _viewModel without a check.
                _viewModel = Nothing
                _view = Nothing

                ' The selection control is released only here, and only while a view model still
                ' exists.
                If _selectionControl IsNot Nothing Then
                    _selectionControl.Deactivate()
                    _selectionControl.Release()
                    _selectionControl = Nothing
                End If

            End If
            Me.Content = Nothing
            MyBase.Release()
        End Sub

        ''' <summary>
        ''' Closes a small dialog window (editor, selection...)
        ''' </summary>
        Public Overrides Sub CloseDialog()
            ' Closing is refused while the master reports that it cannot close, and the lightbox
            ' is closed before the host is told.
            If Me.CanClosePart Then
                Me.CloseMainLightbox()
                RaiseEvent ClosePartProgrammatically(Me, EventArgs.Empty)
            End If
        End Sub

        ''' <summary>
        ''' Maximizes a small dialog window (editor, selection...)
        ''' </summary>
        Public Overrides Sub MaximizeDialog()
            RaiseEvent MaximizePartProgrammatically(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Minimizes a small dialog window (editor, selection...)
        ''' </summary>
        Public Overrides Sub MinimizeDialog()
            RaiseEvent MinimizePartProgrammatically(Me, EventArgs.Empty)
        End Sub

#End Region

#Region "Protected methods"

        ''' <summary>
        ''' Inits the view.
        ''' </summary>
        ''' <param name="dataIn">The data in.</param>
        Protected Overrides Sub InitializeView(dataIn As Object)
            If Content IsNot Nothing Then
                Content = Nothing
            End If
            ' The view model created with the field is replaced on each initialization, so a
            ' rebuild starts with no master and no details.
            If _viewModel IsNot Nothing Then
                ReleaseMasterAndDetails()
            End If
            _viewModel = New MasterDetailPartViewModel(Me)

            Dim ctrlFactory = New PartFactory(Host)

            ' Standard and complex tiles have a master.
            If (MyMetadata.MasterDetailType.Value = RealTimeData.Common.Enumerations.MasterDetailType.Standard) OrElse
                (MyMetadata.MasterDetailType.Value = RealTimeData.Common.Enumerations.MasterDetailType.MasterDetailComplex) Then
                ' Without master metadata the tile shows the error graphic and stops. This happens
                ' before details are created, so a complex tile then has no details either.
                If MyMetadata.MasterMetadata Is Nothing OrElse MyMetadata.MasterMetadata.Instance Is Nothing Then
                    Me.Content = New Renlarex.Shared.ControlCenter.Controller.Shared.Graphics.ErrorGraphic(My.Resources.Resources.MissingLicense)
                    Return
                End If
                _viewModel.Master = CreatePartControl(MyMetadata.MasterMetadata.Instance, ctrlFactory, False)
                If _viewModel.Master IsNot Nothing Then
                    AddHandler _viewModel.Master.ItemSelected, AddressOf OnMasterItemSelected
                    AddHandler _viewModel.Master.AsyncLoadCompleted, AddressOf OnMasterAsyncLoadCompleted
                End If

                ' handle events of datedit-control
                If TypeOf _viewModel.Master Is DataEditPartControl Then
                    Dim ctrlDataEdit As DataEditPartControl = CType(_viewModel.Master, DataEditPartControl)
                    ctrlDataEdit.LightBox = LightBox
                    AddHandler ctrlDataEdit.ClosePartProgrammatically, AddressOf OnClosePartProgrammatically
                    AddHandler ctrlDataEdit.MaximizePartProgrammatically, AddressOf OnMaximizePartProgrammatically
                    AddHandler ctrlDataEdit.MinimizePartProgrammatically, AddressOf OnMinimizePartProgrammatically
                End If
            End If

            ' Multi-detail and complex tiles have details.
            If (MyMetadata.MasterDetailType.Value = RealTimeData.Common.Enumerations.MasterDetailType.MasterMultiDetail) OrElse
                (MyMetadata.MasterDetailType.Value = RealTimeData.Common.Enumerations.MasterDetailType.MasterDetailComplex) Then
                If MyMetadata.Details IsNot Nothing Then
                    For Each detailPart In MyMetadata.Details
                        'create detail-partcontrols in any case.
                        Dim ctrlDetail = CreatePartControl(detailPart, ctrlFactory, True)
                        If ctrlDetail IsNot Nothing Then
                            _viewModel.Details.Add(ctrlDetail)
                        End If
                    Next
                End If
            End If

            ' A DataWebEdit master chooses its own view whatever the tile type. Only the last
            ' branch sets _view, and UpdateAllDetailParts does nothing while _view is Nothing.
            If MyMetadata.MasterMetadata IsNot Nothing AndAlso MyMetadata.MasterMetadata.Type.Value = Enumerations.PartType.DataWebEdit Then
                Dim viewMasterPartDataEdit As New MasterPartDataEditView()
                Me.Content = viewMasterPartDataEdit
                viewMasterPartDataEdit.ViewModel = _viewModel
            ElseIf MyMetadata.MasterDetailType.Value = Enumerations.MasterDetailType.Standard Then
                Dim viewMasterPart As New MasterPartView()
                Me.Content = viewMasterPart
                viewMasterPart.ViewModel = _viewModel
            Else
                'Define the master/detail view by code behind
                _view = New MasterDetailPartView(Me)
                Me.Content = _view
                _view.ViewModel = _viewModel
            End If

        End Sub

        Private Function CreatePartControl(metadata As Part, factory As PartFactory, isDetailPart As Boolean) As IPartControl
            If factory Is Nothing Then
                Throw New ArgumentNullException(NameOf(factory))
            End If

            If metadata Is Nothing Then
                Return Nothing
            End If

            Dim detailPartControl As IPartControl = factory.CreatePartControl(metadata, Nothing, Not isDetailPart, Me.MyMetadata)

            Dim filteredDetailPartId As String = String.Empty
            ' The master is created before any detail, so each detail gets the master's service
            ' guid. The master itself gets none, because _viewModel.Master is still Nothing while
            ' it is being built.
            If _viewModel.Master IsNot Nothing Then
                detailPartControl.ParentServiceGuid = _viewModel.Master.ServiceGuid
            End If

            ' Details find this tile's service through this guid. SetService fills that service
            ' with the tile's metadata and parameters, so SetService must run before the Prepare
            ' call below.
            detailPartControl.MdeServiceGuid = Me.ServiceGuid

            detailPartControl.Initialize()
            Dim detailPartService As BasePartService = ServiceManager.Current.GetService(Of BasePartService)(detailPartControl.ServiceGuid)


            If isDetailPart Then
                If detailPartService IsNot Nothing Then
                    detailPartService.IsDetail() = True
                End If
                If Me.MyMetadata.DetailParts IsNot Nothing Then
                    ' The reference is matched to this control by KeyValue. The initially active
                    ' id is the key of the first entry in DetailParts.
                    Dim prefDetailPart = Me.MyMetadata.DetailParts.FirstOrDefault(Function(d) d.KeyValue = detailPartControl.Metadata.KeyValue)
                    filteredDetailPartId = Me.MyMetadata.DetailParts.FirstOrDefault().KeyValue
                    If prefDetailPart IsNot Nothing Then
                        detailPartControl.IsIndependentDetail() = prefDetailPart.IsIndependent
                        If prefDetailPart.IsIndependent Then
                            ' The factory call above has already used the original flag. Clearing
                            ' it here only sends independent details to the branch below, where
                            ' they are always made active.
                            isDetailPart = False
                        End If
                        ' Without a master, the title is the tile title followed by the resolved
                        ' TitleDetails, for example "Orders - Lines".
                        If _viewModel.Master Is Nothing AndAlso detailPartService IsNot Nothing Then
                            Dim detailPartTitle As String = MyMetadata.TitleDetails
                            PlaceholderResolution.ResolveParameters(metadata.NamedParameters, PlaceholderResolution.ResolutionMode.InsertPlaceholder, detailPartTitle)
                            detailPartService.MasterTitle = Title & " - " & detailPartTitle
                        End If
                    End If
                End If
            Else
                If detailPartService IsNot Nothing Then
                    detailPartService.IsMaster() = True
                End If
            End If

            ' Every created part starts on page 1.
            detailPartControl.Metadata.Layout.PageIndex = 1
            If isDetailPart Then
                ' A detail starts active only when it is the first entry of DetailParts and the
                ' tile has no master. The first entry counts whether or not it is visible; with a
                ' master, every dependent detail starts inactive until a record is selected.
                detailPartControl.IsActive = (filteredDetailPartId = detailPartControl.Metadata.KeyValue) And (Not _viewModel.HasMaster)
            Else
                detailPartControl.IsActive() = True
            End If
            detailPartControl.Prepare(True)
            detailPartControl.Activate()

            Return detailPartControl
        End Function

        ''' <summary>
        ''' Loads the data.
        ''' </summary>
        ''' <param name="workerIn"></param>
        ''' <param name="progress"></param>
        ''' <returns></returns>
        Protected Overrides Function LoadData(workerIn As WorkerIn, ByRef cancellationToken As System.Threading.CancellationToken, progress As IProgress(Of PartControlProgress)) As Object
            If Metadata Is Nothing Then
                TraceLog.Logger.[Error]("Die Metadaten sind ungültig.")
                Return Nothing
            End If


            If (MyMetadata.MasterDetailType.Value = Enumerations.MasterDetailType.Standard) OrElse
                (MyMetadata.MasterDetailType.Value = RealTimeData.Common.Enumerations.MasterDetailType.MasterDetailComplex) Then

                ' A missing configuration id is created once and HasChanges is set so it is saved.
                ' Later loads reuse the stored id, and the master instance inherits it only when
                ' its own id is empty.
                If String.IsNullOrEmpty(Me.MyMetadata.MasterPartConfigurationId) Then
                    Me.MyMetadata.MasterPartConfigurationId = Guid.NewGuid().ToString()
                    Me.MyMetadata.HasChanges = True
                End If


                If (MyMetadata.MasterMetadata IsNot Nothing) AndAlso (MyMetadata.MasterMetadata.Instance IsNot Nothing) Then
                    If String.IsNullOrEmpty(MyMetadata.MasterMetadata.Instance.ConfigurationId) Then
                        MyMetadata.MasterMetadata.Instance.ConfigurationId = MyMetadata.MasterPartConfigurationId
                        Me.MyMetadata.HasChanges = True
                    End If
                    If MyMetadata.MasterMetadata.Instance.Layout Is Nothing Then
                        MyMetadata.MasterMetadata.Instance.Layout = New PartLayout()
                        ' The default height is the larger of Height and MinimumHeight. For
                        ' example, Height 120 and MinimumHeight 200 give a height of 200.
                        MyMetadata.MasterMetadata.Instance.Layout.Height = CDbl(Math.Max(MyMetadata.MasterMetadata.Instance.Height, MyMetadata.MasterMetadata.Instance.MinimumHeight))
                    End If
                End If
            End If

            If (MyMetadata.MasterDetailType.Value = Enumerations.MasterDetailType.MasterDetailComplex) OrElse
                (MyMetadata.MasterDetailType.Value = Enumerations.MasterDetailType.MasterMultiDetail) Then

                If MyMetadata.DetailParts IsNot Nothing Then
                    If MyMetadata.Details IsNot Nothing Then
                        ' Details is rebuilt on every load from the visible references, which
                        ' InitializeView later turns into part controls.
                        MyMetadata.Details.Clear()
                    End If
                    MyMetadata.Details = New Parts()

                    'collect all visible detailparts first.
                    Dim visibleDetailParts As List(Of DetailPartReference) = MyMetadata.DetailParts.Where(Function(p) p.IsVisible).ToList()

                    'fill the detail-partsets with content.
                    For Each detailPartRef As DetailPartReference In visibleDetailParts
                        If String.IsNullOrEmpty(detailPartRef.ConfigurationId) Then
                            detailPartRef.ConfigurationId = Guid.NewGuid().ToString()
                        End If

                        If (detailPartRef.Metadata IsNot Nothing) AndAlso (detailPartRef.Metadata.Instance IsNot Nothing) Then

                            If String.IsNullOrEmpty(detailPartRef.Metadata.Instance.ConfigurationId) Then
                                detailPartRef.Metadata.Instance.ConfigurationId = detailPartRef.ConfigurationId
                            End If
                            If detailPartRef.Metadata.Instance.Layout Is Nothing Then
                                detailPartRef.Metadata.Instance.Layout = New PartLayout()
                                detailPartRef.Metadata.Instance.Layout.Height = CDbl(Math.Max(detailPartRef.Metadata.Instance.Height, detailPartRef.Metadata.Instance.MinimumHeight))
                            End If
                            ' This runs on every load, so a lone visible detail always gets width
                            ' 0, whatever width was stored.
                            If visibleDetailParts.Count = 1 Then
                                detailPartRef.Metadata.Instance.Layout.Width = 0
                            End If
                            MyMetadata.Details.Add(detailPartRef.Metadata.Instance)
                        End If
                    Next
                End If
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Should open properties of the selected part.
        ''' </summary>
        Public Overrides Sub OpenProperties()
            ' do nothing to disable part properties
        End Sub

        ''' <summary>
        ''' bevor save, synchronise all subparts to metadata.
        ''' </summary>
        Protected Overrides Sub PrepareForSaving()
            ' This runs only for MasterDetailPartView. The master-only and DataWebEdit layouts
            ' save DetailParts unchanged.
            Dim mdView As MasterDetailPartView = TryCast(Content, MasterDetailPartView)
            If mdView IsNot Nothing Then
                ' Forces a WPF layout pass so the sizes copied into metadata are current.
                mdView.UpdateLayout()
                mdView.SynchroniseLayout(mdView.TabHost.CurrentHost)

                ' 1) since dictionary uses fullname as key and metadata
                ' uses keyValue as key, create order-dictionary for
                ' detailparts in order to sort metadata detailparts
                ' 2) in targetPartFullNames, masterParts extension will be removed in order to avoid build-up of fullname
                Dim targetPartFullNames As List(Of String) = mdView.BuildArrangedPanelFullnameList()
                Dim detailPartRefDictionary As New DetailPartReferences()

                ' build dictionary from metadata copy
                For Each metadataItem In MyMetadata.DetailParts
                    detailPartRefDictionary.Add(metadataItem)
                Next metadataItem

                ' remove detail metadata elements
                MyMetadata.DetailParts.Clear()

                ' DetailParts is rebuilt in the order the view lists its panels. References whose
                ' name is not in that list are dropped, and the master's own key is skipped.
                For Each targetPartFullName In targetPartFullNames
                    'skip if master part is present
                    If Not String.IsNullOrEmpty(Me.MyMetadata.MasterPartName) AndAlso MyMetadata.MasterMetadata IsNot Nothing AndAlso
                       String.CompareOrdinal(MyMetadata.MasterMetadata.Instance.KeyValue, targetPartFullName) = 0 Then
                        Continue For
                    End If
                    MyMetadata.DetailParts.Add(detailPartRefDictionary.GetItemEx(targetPartFullName))
                Next
            End If
            If _viewModel IsNot Nothing Then
                _viewModel.Save()
            End If
        End Sub

        ''' <summary>
        ''' Updates the view.
        ''' </summary>
        ''' <param name="withData"></param>
        Protected Overrides Function UpdateViewAsync(ByVal withData As Boolean, cancellationToken As System.Threading.CancellationToken, Optional ignoreHighResourcesFlag As Boolean = False, Optional deleteFilters As Boolean = False) As Task
            ' This republishes the current named parameters, which ShowSelectionDialog may have
            ' replaced before calling Update.
            SetService()
            If _viewModel.HasMaster AndAlso (_viewModel.Master IsNot Nothing) Then
                ' The tile's drilldown replaces the master's before it refreshes. Without a
                ' master, details are refreshed directly, but only in the code-behind layout.
                _viewModel.Master.Metadata.Drilldown = Me.MyMetadata.Drilldown
                _viewModel.Master.Update(ignoreHighResourcesFlag, deleteFilters)
            ElseIf _viewModel.Details IsNot Nothing AndAlso _view IsNot Nothing Then
                UpdateAllDetailParts()
            End If
        End Function

#End Region

#Region "Private methods"


        Private Sub OnMasterItemSelected(sender As Object, e As ItemSelectedEventArgs)
            If _viewModel Is Nothing Then
                Return
            End If

            If _viewModel.Master IsNot Nothing AndAlso (TypeOf DirectCast(_viewModel.Master, PartControlBase).Content Is ErrorGraphic Or
                                                  TypeOf DirectCast(_viewModel.Master, PartControlBase).Content Is InfoGraphic) Then
                'Do not process selection to detailparts as long as the master part reports an error or a selection.
            ElseIf _viewModel.Details IsNot Nothing Then
                ' The parameters must be stored before the update, because UpdateAllDetailParts
                ' and DetailPanelBecameVisible read them from this property.
                MasterDrilldownParams = e.Parameter
                UpdateAllDetailParts()

            End If
        End Sub


        ''' <summary>
        ''' Updates the detail parts on user selection of the master part
        ''' </summary>
        ''' <remarks>
        ''' <para >to avoid invocation of this functon by event handlers of a timer if HasMasterSelectedData 
        ''' is set repeatedly avoid setting this property if does not change
        ''' </para >
        ''' </remarks>
        Public Sub UpdateAllDetailParts()
            If _view Is Nothing Then
                Return
            End If

            If _viewModel Is Nothing Then
                Return
            End If

            Dim activeDetailParts As List(Of IPartControl) = _view.GetActiveDetailParts()
            ' This is False only when a master exists and nothing has been selected yet. A tile
            ' without a master always counts as having selected data.
            Me.HasMasterSelectedData = Not (_viewModel.HasMaster AndAlso (MasterDrilldownParams Is Nothing))
            For Each detailPartControl As IPartControl In _viewModel.Details
                Dim detailPartService As BasePartService = ServiceManager.Current.GetService(Of BasePartService)(detailPartControl.ServiceGuid)
                If Not detailPartControl.IsIndependentDetail Then
                    'UpdateOnly dependent part, independent parts updated by own timer event.

                    If detailPartService IsNot Nothing Then
                        ' Each new master selection resets the service's index to 0.
                        detailPartService.CurrentIndex = 0
                    End If

                    detailPartControl.HasMasterSelectedData() = Me.HasMasterSelectedData

                    ' do not update if parts (tab containers) are not visible in current tab page
                    If activeDetailParts.Contains(detailPartControl) Then
                        DetailPanelBecameVisible(detailPartControl)
                    Else
                        detailPartControl.IsActive = False ' prevent updating inactive parts

                        detailPartControl.Metadata.Drilldown = MasterDrilldownParams
                        detailPartControl.Update(True, False)
                    End If

                    If detailPartService IsNot Nothing Then
                        Dim detailPartTitle As String = MyMetadata.TitleDetails
                        PlaceholderResolution.ResolveParameters(MyMetadata.NamedParameters, PlaceholderResolution.ResolutionMode.InsertPlaceholder, detailPartTitle)
                        If _viewModel.Master IsNot Nothing Then
                            detailPartService.MasterTitle = _viewModel.Master.Title
                        Else
                            ' The title is Metadata.Title followed by the resolved TitleDetails,
                            ' for example "Orders- Lines". The resolved text is used only in this
                            ' branch.
                            detailPartService.MasterTitle = Metadata.Title & "- " + detailPartTitle
                        End If
                        ' The detail title uses TitleDetails with drilldown values filled in,
                        ' followed by " - " and the part's own title.
                        detailPartService.DetailTitle = ReplaceDrilldownParameters(MyMetadata.TitleDetails, MasterDrilldownParams) & " - " & detailPartControl.Title
                    End If

                Else
                    'Parts independent from masterpart get updated by timer after their metadata has been loaded
                    If detailPartService IsNot Nothing Then
                        detailPartService.MasterTitle = detailPartControl.Title
                        detailPartService.IsIndependantDetail = True
                    End If
                End If
            Next
            ' This runs after every service has its titles, so the combined panel title reflects
            ' all of them.
            _view.UpdateMultiPanelTitle()
        End Sub

        ''' <summary>
        ''' Decides if detailpart should be updated when it is set visible , it may become invisible soon and visibility start again. Update will happen only once.
        ''' <para >The detail part is updated only if it is selected from master or when no master part is present</para >
        ''' </summary>
        ''' <param name="partControl">the part control that becomes visible</param>
        Public Sub DetailPanelBecameVisible(partControl As IPartControl)
            Dim pvIsActive As Boolean = False
            If partControl.IsIndependentDetail() Then
                partControl.IsActive = True
            Else
                pvIsActive = partControl.IsActive
                If Not _viewModel.HasMaster Then
                    partControl.IsActive = True
                Else
                    partControl.IsActive = MasterDrilldownParams IsNot Nothing
                End If
            End If
            ' pvIsActive is read before IsActive is changed and stays False for independent
            ' details, so those always update. A dependent detail that was already active updates
            ' only when there is no selection, the selection differs from its drilldown, or its
            ' active state changed.
            If pvIsActive Then
                'The partControl was invisible, but was assigned to a visible content
                If MasterDrilldownParams Is Nothing OrElse Not partControl.Metadata.Drilldown.IsContentEqual(MasterDrilldownParams) OrElse (pvIsActive <> partControl.IsActive) Then
                    'update partcontrol if drildown parameters are changed or if active state has changed
                    partControl.Metadata.Drilldown = MasterDrilldownParams
                    partControl.Update(True, False)
                End If
            Else
                ' update always: if visibility is not set (only called when visibilitychanged)
                ' or when master is changed from highres and detail part has stopped feed  
                partControl.Metadata.Drilldown = MasterDrilldownParams
                partControl.Update(True, False)
            End If
        End Sub

        Public Sub ShowSelectionDialog()
            ' SelectionPart must be set, because its KeyValue is read before any check.
            Dim parameters = New SelectionDialogModalParameters() With {.PartFullname = MyMetadata.SelectionPart.KeyValue, .ContainerPartKey = Me.Metadata.KeyValue,
                                                                .SelPart = MyMetadata.SelectionPart, .SelControl = _selectionControl, .InParams = MyMetadata.NamedParameters}
            ShowSelectionDialogModal(parameters)
            ' The control the dialog created or reused is taken back, so the next opening reuses
            ' it.
            _selectionControl = parameters.SelControl
            ' Named parameters are replaced only when the dialog succeeds.
            If parameters.Success AndAlso (MyMetadata IsNot Nothing) AndAlso (_selectionControl IsNot Nothing) Then ' Now get the parameters from the dialog and update the part
                MyMetadata.NamedParameters = parameters.OutParams
                Update(False, False)
            End If
        End Sub

        ''' <summary>
        ''' Notifies the specified token.
        ''' </summary>
        ''' <param name="token">The token.</param>
        Public Overrides Sub Notify(token As String)
            'Re-translate master part
            If _viewModel.Master IsNot Nothing Then
                _viewModel.Master.Notify(token)
            End If
            If _viewModel.Details IsNot Nothing Then
                For Each detailControl As IPartControl In _viewModel.Details
                    'Re-translate detail parts
                    detailControl.Notify(token)
                Next
            End If
        End Sub

        Public Overrides Function GetMasterDetailParameters() As NamedParameters
            ' These are the tile's own parameters, which SetService publishes to the service for
            ' the details.
            Return MyBase.Metadata.NamedParameters
        End Function

        Private Sub SetService()
            Dim pmService As BasePartService = ServiceManager.Current.GetService(Of BasePartService)(Me.ServiceGuid)
            If (pmService IsNot Nothing) Then
                ' subsequent detail will use this metadata for prepare
                pmService.Metadata = MyMetadata
                pmService.NamedParameters = Me.GetMasterDetailParameters()
            End If
        End Sub


#End Region

#Region "Private Event Handlers"


        Private Sub OnMasterAsyncLoadCompleted(sender As Object, e As AsyncLoadCompletedEventArgs)
            ' The master title can change once its asynchronous load finishes.
            _viewModel.RefreshMasterTitle()
        End Sub

        ''' <summary>
        ''' The request is re-raised with this tile as sender, so the host acts on the tile rather
        ''' than on the master.
        ''' </summary>
        Private Sub OnClosePartProgrammatically(sender As Object, e As EventArgs)
            RaiseEvent ClosePartProgrammatically(Me, EventArgs.Empty)
        End Sub

        Private Sub OnMaximizePartProgrammatically(sender As Object, e As EventArgs)
            RaiseEvent MaximizePartProgrammatically(Me, EventArgs.Empty)
        End Sub

        Private Sub OnMinimizePartProgrammatically(sender As Object, e As EventArgs)
            RaiseEvent MinimizePartProgrammatically(Me, EventArgs.Empty)
        End Sub

#End Region

        Protected Overrides Function GetKeyFields() As List(Of FieldElement)
            ' The tile has no key fields of its own.
            Return Nothing
        End Function

        Public Overrides ReadOnly Property CanClosePart As Boolean
            Get
                Dim result As Boolean = True
                ' With no master, the tile can always close.
                If _viewModel.Master IsNot Nothing Then
                    result = _viewModel.Master.CanClosePart()
                End If

                Return result
            End Get
        End Property

        ''' <summary>
        ''' The detail title with the master's drilldown key values put in for their placeholders; the
        ''' text is returned as it is without drilldown keys.
        ''' </summary>
        Friend Function ReplaceDrilldownParameters(text As String, drilldown As DrilldownParameter) As String
            If String.IsNullOrEmpty(text) Then
                Return String.Empty
            End If
            If drilldown IsNot Nothing AndAlso drilldown.Keys IsNot Nothing Then
                PlaceholderResolution.ResolveParentKeyFields(drilldown.Keys, PlaceholderResolution.ResolutionMode.Unmodified, text)
            End If
            Return text
        End Function

    End Class

End Namespace
