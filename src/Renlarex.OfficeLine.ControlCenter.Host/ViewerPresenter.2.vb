' Refreshes and reloads the part a ViewerPresenter hosts, and checks that its part and environment
' revisions are still current. Every UpdateAsync overload funnels into the three-argument version.
' That version builds master-detail parameters from the grid part, merges them into the hosted
' part's metadata and then asks the hosted part to update itself. LoadMetadataAsync and
' LoadMetadataOnly choose a core call by _requestedPartType: report parts use _reportPartId, and
' data edit and other parts use _partId with _namedParameters. The presenter's own AppInfo and the
' caller's appInfo are passed side by side.
Option Strict On
Imports System.Threading
Imports Renlarex.Core
Imports Renlarex.Core.Data
Imports Renlarex.Core.Diagnostics
Imports Renlarex.Core.Logging
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Shared.AddInCompiler
Imports Renlarex.OfficeLine.Shared.ControlCenter
Imports Renlarex.Shared.Core
Imports Renlarex.Shared.Core.Crypto
Imports Renlarex.Shared.ControlCenter.Controller
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit
Imports Renlarex.Shared.ControlCenter.Controller.Partitions.ContactMerging
Imports Renlarex.Shared.ControlCenter.Controller.PartPresenters
Imports Renlarex.Shared.ControlCenter.Controller.PartPresenters.DataEditModule
Imports Renlarex.Shared.ControlCenter.Controller.PartPresenters.DataExplorerModule
Imports Renlarex.Shared.ControlCenter.Controller.PartPresenters.ExcelExportImport
Imports Renlarex.Shared.ControlCenter.Controller.PartPresenters.ImportModule
Imports Renlarex.Shared.ControlCenter.Pivot
Imports Renlarex.Shared.RealTimeData
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.DefinedTypes
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.ProxyWrappers.PartServerProxy
Imports Renlarex.Shared.RealTimeData.ProxyWrappers.DataServerProxy
Imports Renlarex.Shared.RealTimeData.WcfServices
Imports Renlarex.OfficeLine.ControlCenter.Cash
Imports Renlarex.OfficeLine.ControlCenter.Host.Wpf.Partitions.Print


Partial Public Class ViewerPresenter
    Inherits ControlCenterHostBase


#Region "EnviromentRevision"

    ''' <summary>
    ''' The part revision is checked first, and a failure there ends the check. A presenter with no
    ''' stored environment revision counts as valid; otherwise the stored value must equal the one
    ''' the core reports now.
    ''' </summary>
    Public Overrides Async Function IsEnviromentRevisionValidAsync() As Task(Of Boolean)
        If Not Await Me.IsPartRevisionValidAsync() Then
            Return False
        End If
        If Me._enviromentRevision Is Nothing Then
            Return True
        End If
        Return Me._enviromentRevision.Equals(Await CoreFactory.GetCore().GetEnviromentRevisionAsync())
    End Function

#End Region

#Region "Reopen"

    ''' <summary>
    ''' The hosted part prepares before the presenter reopens, so ReopenAsync always works on a part
    ''' that has already been prepared.
    ''' </summary>
    Public Overrides Async Function PrepareReopenAsync() As Task
        If Me.HostedPart Is Nothing Then
            Throw New NotSupportedException("HostedPart is nothing.")
        End If
        Await Me.HostedPart.PrepareReopenAsync()
        Await Me.ReopenAsync()
    End Function

#End Region

#Region "UpdateAsync"

    Public Overloads Function Update() As Task
        Return UpdateAsync()
    End Function
    Public Overloads Function UpdateAsync() As Task
        Return UpdateAsync(CancellationToken.None)
    End Function

    ''' <summary>
    ''' Defaults to no appInfo and to handling data edit parameters, as does the two-argument
    ''' overload below.
    ''' </summary>
    Public Overloads Function UpdateAsync(cancelToken As CancellationToken) As Task
        Return UpdateAsync(cancelToken, Nothing, True)
    End Function

    Public Overloads Function UpdateAsync(cancelToken As CancellationToken, appInfo As AppInfo) As Task
        Return UpdateAsync(cancelToken, appInfo, True)
    End Function

    ''' <summary>
    ''' The elapsed time is logged in every branch, including the ones that do nothing.
    ''' </summary>
    Public Overloads Async Function UpdateAsync(cancelToken As CancellationToken, _
                                          appInfo As AppInfo, _
                                          handleDataEditParams As Boolean) As Task

        Dim timer = HighResolutionTimer.Now()
        SetApplicationProperties(_parentControl, appInfo)

        ' Report parts and an empty host are never refreshed here.
        If Me.HostedPart Is Nothing OrElse Me._requestedPartType = AuskunftPartType.ReportPart Then
            'nothing
        ElseIf Me.HostedPart.IsBusy Then
            ' A busy part gets only a notification; no parameters are changed and no update is
            ' started.
            Me.ShowWindowsNotification(PartHelperPublic.GetMessageBusy(Me.HostedPart.Metadata))
        ElseIf Me.HostedPart.CanClosePart Then
            ' Reached only when the part can close, so a part that is neither busy nor closable is
            ' left as it is. mdParam is Nothing when no grid part exists.
            Dim mdParam = Me.GetMasterDetailParams(appInfo)
            Me.HostedPart.Parameters = mdParam

            Dim selectionFromMasterNoext As Boolean
            Dim mdPart = TryCast(Me.HostedPart.Metadata, MasterDetailPart)
            If mdPart IsNot Nothing Then
                Dim mdPartSelection = DirectCast(Me.HostedPart.Metadata, MasterDetailPart).SelectionPart
                ' For a master-detail part with a selection part and existing named parameters,
                ' the parameters are merged instead of replaced. For example, existing {A, B} and
                ' mdParam {B, C} give {A, B, C}, and B keeps its existing value.
                If mdPart.SelectionPart IsNot Nothing AndAlso Me.HostedPart.Metadata.NamedParameters IsNot Nothing Then
                    selectionFromMasterNoext = True

                    'Extract all required parameters from md-Params
                    If mdParam IsNot Nothing Then
                        Dim requiredParam = (From pr In mdParam
                                             Where Me.HostedPart.Metadata.NamedParameters.TryGetItem(pr.Name) Is Nothing)
                        For Each prm In requiredParam
                            Me.HostedPart.Metadata.NamedParameters.Add(prm)
                        Next
                    End If
                End If
            End If
            ' In every other case the metadata's parameters are replaced outright, with Nothing if
            ' mdParam is Nothing.
            If Not selectionFromMasterNoext Then
                Me.HostedPart.Metadata.NamedParameters = mdParam
            End If

            Dim dataEditPart = TryCast(Me.HostedPart, DataEditPartControl)
            ' Data edit handling runs only when the caller asks for it and the hosted part really
            ' is a DataEditPartControl.
            If handleDataEditParams AndAlso dataEditPart IsNot Nothing Then
                Me.HandleDataEditParams(mdParam, dataEditPart.MyMetadata)
            End If

            ' Awaiting with ConfigureAwait(True) resumes on the captured synchronization context,
            ' so the timing log runs where the caller started.
            Await Me.HostedPart.UpdateAsync(cancelToken, True).ConfigureAwait(True)
        End If

        TraceLog.Logger.LogTime("ViewerPresenter_UpdateAsync", timer)
    End Function
#End Region

#Region "LoadMetadata"

    Public Overloads Function LoadMetadataAsync() As Task(Of Part)
        Return LoadMetadataAsync(CancellationToken.None, Nothing, Nothing)
    End Function

    Public Overloads Function LoadMetadataAsync(appInfo As AppInfo) As Task(Of Part)
        Return LoadMetadataAsync(CancellationToken.None, appInfo, Nothing)
    End Function

    ''' <summary>
    ''' Returns Nothing when the core is not initialized. Its awaits use ConfigureAwait(False), so
    ''' the continuation may run on a pool thread.
    ''' </summary>
    Public Overloads Async Function LoadMetadataAsync(cancelToken As CancellationToken, _
                                                appInfo As AppInfo, _
                                                masterDetailId As TypedIntId(Of Part)) As Task(Of Part)

        Dim timer = HighResolutionTimer.Now()
        Dim result As Part = Nothing

        Dim ps = CoreFactory.GetCore()
        If ps.IsInitialized Then
            If Me._requestedPartType = AuskunftPartType.ReportPart Then
                ' The report's own named parameters are replaced by the presenter's set before the
                ' report type is written into it. That write therefore lands in _namedParameters
                ' itself.
                Dim rm = Await ps.GetReportPartAsync(cancelToken, Me._reportPartId, Me.AppInfo, appInfo).ConfigureAwait(False)
                'call SetNamedParameter to set wired parameters
                rm.NamedParameters = Me._namedParameters
                rm.HasReadPermission = True
                SetNamedParameter(rm.NamedParameters, PartServicesConstants.ReportTypeName, rm.ReportType, DataTypeSimple.String)

                result = rm

            ElseIf Me._requestedPartType = AuskunftPartType.DataEditPart Then
                ' Data edit parts are requested as StareaFormular parts together with their
                ' children.
                Dim stareaPart = Await ps.GetPartWithChildrenAsync(cancelToken, PartType.StareaFormular, Me._partId, _namedParameters, Me.AppInfo, appInfo).ConfigureAwait(False)
                result = stareaPart
            Else
                Dim data = Await ps.GetPartWithChildrenAsync(cancelToken, Me._partId, _namedParameters, Me.AppInfo, appInfo).ConfigureAwait(False)

                result = data
            End If

            ps = Nothing
        Else
            'keine metadaten vorhanden
        End If

        ' The detail text is built only when the logger calls the lambda. It is empty for a
        ' missing result, otherwise "PartType: Header".
        TraceLog.Logger.LogTime("ViewerPresenter_LoadMetadata", timer, Function() If(result Is Nothing, String.Empty, result.PartType & ": " & result.Header))

        Return result

    End Function


#End Region

#Region "LoadMetadataAndCreatePart"
    ''' <summary>
    ''' Just loads the metadata, no subclass of parttype is getting created.
    ''' </summary>
    ''' <param name="cancelToken"></param>
    ''' <param name="appInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Async Function LoadMetadataOnly(cancelToken As CancellationToken, appInfo As AppInfo) As Task(Of Part)

        ' Differs from LoadMetadataAsync in three ways: it reads the core from DataCore.Current
        ' rather than CoreFactory, it requests parts without children, and it logs no timing. The
        ' report branch is the same.
        Dim ps = DataCore.Current.Value
        If ps.IsInitialized Then
            If Me._requestedPartType = AuskunftPartType.ReportPart Then
                'call SetNamedParameter to set wired parameters
                Dim rm = Await ps.GetReportPartAsync(cancelToken, Me._reportPartId, Me.AppInfo, appInfo).ConfigureAwait(False)
                rm.NamedParameters = Me._namedParameters
                rm.HasReadPermission = True
                SetNamedParameter(rm.NamedParameters, PartServicesConstants.ReportTypeName, rm.ReportType, DataTypeSimple.String)
                Return rm
            ElseIf Me._requestedPartType = AuskunftPartType.DataEditPart Then
                Dim stareaPart = Await ps.GetPartOnlyAsync(cancelToken, Me._partId, PartType.StareaFormular, _namedParameters, Me.AppInfo, appInfo).ConfigureAwait(False)
                Return stareaPart
            Else
                Dim data = Await ps.GetPartOnlyAsync(cancelToken, Me._partId, Me._namedParameters, Me.AppInfo, appInfo).ConfigureAwait(False)
                Return data
            End If
        End If
        ' Reached only when the core is not initialized.
        Return Nothing
    End Function

#End Region

#Region "HostedPart"

    ''' <summary>
    ''' With no grid part this returns Nothing, which UpdateAsync then assigns as the hosted part's
    ''' parameters. GetGridPart is called once for the test and again for the call.
    ''' </summary>
    Private Overloads Function GetMasterDetailParams(appInfo As AppInfo) As DataContainerSet(Of NamedParameter)
        If GetGridPart() IsNot Nothing Then
            Return Me.GetMasterDetailParams(GetGridPart(), appInfo)
        Else
            Return Nothing
        End If
    End Function
#End Region
End Class
