' Hosts one main part, built from this control's own metadata, together with drill-down parts that
' are added later, all shown in a PartContainerView. InitializeView releases any earlier parts,
' builds a new PartContainerViewModel, creates and activates the main part through PartFactory and
' binds a new view to it. SetupPart prepares each drill-down part and adds it both to the view
' model's collection and to the current view. UpdateViewAsync passes the container's drill-down
' state on to the main part and delegates the update to it, while Release frees every hosted part
' before the base release.
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.PartContainer.View
Imports System.Threading
Imports System.Collections.ObjectModel
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.ControlCenter.Controller.Shared

Namespace PartControls.PartContainer
    Public Class PartContainerControl
        Inherits PartControlBase

        Public Sub New(host As IHost, metadata As RealTimeData.Common.Part, isPreview As Boolean)
            MyBase.New(host, metadata, isPreview)
        End Sub

        ''' <summary>
        ''' The field starts with an empty view model so GetDrillDownControls has something to read
        ''' before InitializeView runs; each InitializeView replaces it, and Release sets it to
        ''' Nothing.
        ''' </summary>
        Private _viewModel As New PartContainerViewModel

        Public Overrides Sub OpenProperties()

        End Sub

        Protected Overrides Function LoadData(workerIn As WorkerIn, ByRef cancellationToken As System.Threading.CancellationToken, progress As IProgress(Of PartControlProgress)) As Object
            Return Nothing
        End Function

        Protected Overrides Sub InitializeView(ByVal dataIn As Object)
            ' The old view is detached and its parts are released first. Each call then starts a new
            ' view model with an empty drill-down list.
            If Content IsNot Nothing Then Content = Nothing
            ' This must run before _viewModel is replaced, because the old parts can only be
            ' reached through the current view model.
            ReleasePartControls()
            _viewModel = New PartContainerViewModel
            Dim factory As New PartFactory(Host)

            ' If Metadata is Nothing, CreatePartControl returns Nothing and MainPartControl stays
            ' empty.
            _viewModel.MainPartControl = CreatePartControl(Metadata, factory, False)
            _viewModel.DrilldownPartControls = New ObservableCollection(Of IPartControl)

            Dim view As New PartContainerView(Me)
            Content = view
            ' The view is placed in Content first and bound afterwards, so SetupPart can find it
            ' through Content.
            view.ViewModel = _viewModel
        End Sub

        ''' <summary>
        ''' Throws on a null factory and returns Nothing on null metadata. Otherwise the part is
        ''' initialized, placed on page 1, marked active, prepared with the high-resources flag
        ''' ignored, and activated.
        ''' </summary>
        Private Function CreatePartControl(ByVal metadata As RealTimeData.Common.Part, ByVal factory As PartFactory, ByVal isDetailPart As Boolean) As IPartControl
            If factory Is Nothing Then
                Throw New ArgumentNullException("factory")
            End If

            If metadata Is Nothing Then
                Return Nothing
            End If

            Dim partControl As IPartControl = factory.CreatePartControl(metadata, False)
            partControl.Initialize()

            partControl.Metadata.Layout.PageIndex = 1

            partControl.IsActive = True
            partControl.Prepare(True)
            partControl.Activate()

            ' The part's service is looked up by its ServiceGuid; if none is registered, no master
            ' flag or title is set.
            Dim partService As Renlarex.Shared.ControlCenter.Controller.Shared.BasePartService = ServiceManager.Current.GetService(Of Renlarex.Shared.ControlCenter.Controller.Shared.BasePartService)(partControl.ServiceGuid)
            If partService IsNot Nothing Then
                partService.IsMaster = True
                partService.MasterTitle = partControl.Title
            End If
            Return partControl
        End Function

        Protected Overrides Function UpdateViewAsync(ByVal withData As Boolean, ByVal cancellationToken As CancellationToken, Optional ignoreHighResourcesFlag As Boolean = False, Optional deleteFilters As Boolean = False) As Task
            ' The container's current Drilldown is copied onto the main part on every call, so the
            ' main part updates with the latest drill-down state. The withData argument is not
            ' passed on.
            _viewModel.MainPartControl.Metadata.Drilldown = Metadata.Drilldown
            Return _viewModel.MainPartControl.UpdateAsync(cancellationToken, ignoreHighResourcesFlag, deleteFilters)
        End Function

        Protected Overrides Sub PrepareForSaving()

        End Sub

        Protected Overrides Function GetKeyFields() As System.Collections.Generic.List(Of RealTimeData.Common.FieldElement)
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns the view model's live collection, so changes made by callers reach the view
        ''' model; after Release a new empty collection is returned instead.
        ''' </summary>
        Public Function GetDrillDownControls() As ObservableCollection(Of IPartControl)
            If _viewModel IsNot Nothing Then
                Return _viewModel.DrilldownPartControls
            End If
            Return New ObservableCollection(Of IPartControl)
        End Function

        ''' <summary>
        ''' A Nothing part is logged and ignored. Otherwise the order is Initialize, then Prepare,
        ''' then an optional Activate, and only after that is the part added. It reaches the view
        ''' only while Content is a PartContainerView.
        ''' </summary>
        Public Sub SetupPart(partControl As IPartControl, activate As Boolean, ignoreHighResources As Boolean)
            If partControl Is Nothing Then
                TraceLog.Logger.Error("Es wurde keine Partinstanz uebergeben.")
                Return
            End If

            partControl.Initialize()
            partControl.Prepare(ignoreHighResources)

            If activate = True Then
                partControl.Activate()
            End If

            If _viewModel IsNot Nothing AndAlso _viewModel.DrilldownPartControls IsNot Nothing Then
                _viewModel.DrilldownPartControls.Add(partControl)
            End If
            If TypeOf Content Is View.PartContainerView Then
                DirectCast(Content, View.PartContainerView).AddPart(partControl)
            End If
        End Sub

        Public Overrides Sub Release()
            ' Parts are released before the view model is dropped, because afterwards they can no
            ' longer be reached.
            ReleasePartControls()
            _viewModel = Nothing
            MyBase.Release()
        End Sub

        ''' <summary>
        ''' Releases the main part and the drill-down parts of the current view model.
        ''' </summary>
        Private Sub ReleasePartControls()
            If _viewModel IsNot Nothing AndAlso _viewModel.MainPartControl IsNot Nothing Then
                _viewModel.MainPartControl.Release()
            End If
            If _viewModel IsNot Nothing AndAlso _viewModel.DrilldownPartControls IsNot Nothing Then
                For Each partControl In _viewModel.DrilldownPartControls
                    partControl.Release()
                Next
            End If
        End Sub
    End Class
End Namespace
