' Async helpers of the data edit view model: starting creation of a new record, invoking a named
' dynamic-menu function, fetching the server record template, and finishing precreated field
' controls of a page. BeginDataCreate either just resets and loads data or fetches a template
' through GetRecordTemplateDataAsync or its synchronous counterpart. It then installs the template
' as Model, switches to Create state and raises the create event. Server messages end up in the
' failures popup, which is cleared beforehand so only current messages show.
#Region "Imports"

Imports System.Runtime.CompilerServices
Imports System.Threading
Imports System.IO
Imports System.Net
Imports System.Windows
Imports Renlarex.Core.Data
Imports Renlarex.Core.Environment
Imports Renlarex.Core.Logging
Imports Renlarex.Core.MicroThreading
Imports Renlarex.Shared.ControlCenter.Common
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.Restore.Document
Imports Renlarex.Shared.ControlCenter.Export
Imports Renlarex.Shared.ControlCenter.Export.Command
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.FieldValueContextProvider
Imports Renlarex.Shared.Tools
Imports Renlarex.Shared.Tools.ExceptionHandling
Imports Renlarex.Shared.ControlCenter.Common.SelectionDataResolving
Imports System.Windows.Threading
Imports System.Threading.Tasks
Imports DevExpress.Xpf.LayoutControl
Imports DevExpress.Xpf.Docking
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.Restore
Imports Renlarex.Shared.ControlCenter.Controller.PartContent
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common.Annotations
Imports Renlarex.Shared.Tools.Extensions

#End Region

Namespace PartControls.DataEdit.View

    Partial Friend Class DataEditPartViewModel
        Inherits PartViewModelBase
        Implements IDataServiceProvider, IAppServiceProvider, IAppLibraryProvider

#Region "Methods"

        Private Async Function BeginDataCreate(ByVal checkState As Boolean, cancellationToken As CancellationToken) As Task
            ' Errors from a previous attempt are cleared and the popup closed before any new work
            ' starts.
            FailuresPopupVM.ErrorItems.Clear()
            OpenFailurePopup = False

            ' Defined (M) object types fetch no server template: data is only reset and loaded, and
            ' RaiseDataCreate is not raised on this path.
            If DirectCast(Metadata, DataPart).DataObjectType = DataPart.DataObjectTypeEnum.M Then
                State = DialogState.Create
                ' checkState chooses the blocking reset; otherwise the reset is awaited and can be
                ' cancelled through the token.
                If checkState Then
                    ResetData()
                Else
                    Await ResetDataAsync(cancellationToken)
                End If

                LoadData(Nothing, "Load Template")
                Return
            End If


            Dim ctx = Presenter.GetCoreWithException()

            ' checkState picks the blocking fetch; with False the async variant is awaited with
            ' the token.
            Dim defaultData = If(checkState,
                GetRecordTemplateData(ctx),
                Await GetRecordTemplateDataAsync(ctx, cancellationToken, False))


            Dim data = defaultData

            ' A null template, which the async fetch returns for any non-OK status, leaves Model
            ' and State unchanged and raises no event.
            If data Is Nothing Then
                Return
            End If

            Model = data
            State = DialogState.Create


            LoadData(Nothing, "Load Template")
            RaiseDataCreate(Me, New EventArgs())
        End Function

        Private Async Function CallDynamicMenu(functions As Collections.Generic.IEnumerable(Of [Function]), name As String) As Task(Of FunctionSet)

            Dim foundFunction As [Function] = Nothing
            If Metadata.FunctionSet IsNot Nothing AndAlso Metadata.FunctionSet.Functions IsNot Nothing Then
                ' Returns Nothing and logs an error when no function of that name exists,
                ' including when FunctionSet or its Functions collection is missing.
                foundFunction = Metadata.FunctionSet.Functions.TryGetItem(name)
            End If
            If foundFunction Is Nothing Then
                TraceLog.Logger.LogError("Element '{0}': Die Function '{1}' ist nicht vorhanden.", Metadata.KeyValue, name)
                Return Nothing
            End If

            Dim ctx As NamedParameters = Nothing
            Dim contextName As String = String.Empty
            Dim functionName As String = String.Empty

            CallMenuParameters(foundFunction, contextName, functionName, ctx)

            ' The remainder of this method does not resume on the captured context, and the call
            ' passes no cancellation.
            Return Await CallDynamicMenuAsync(contextName, functionName, ctx, CancellationToken.None).ConfigureAwait(False)
        End Function

        Private Async Function GetRecordTemplateDataAsync(dataService As IRealTimeDataCore, cancellationToken As CancellationToken, synchronous As Boolean) As Task(Of DataContainer)
            Dim data As DataContainer = Nothing
            Dim request = DataActionRequest.TemplateRequest(DirectCast(Metadata, DataPart).DataFullName)

            ' Both branches send the same template request and app context; only blocking versus
            ' awaited differs.
            Dim result = If(synchronous,
                dataService.GetRecordTemplate(request, Presenter.GetSpecificAppContext()),
                Await dataService.GetRecordTemplateAsync(request, Presenter.GetSpecificAppContext(), cancellationToken))

            ' Only HTTP 200 yields data; any other status returns Nothing, yet the response
            ' messages are still shown.
            If result.Status = HttpStatusCode.OK Then
                data = result.Data
            End If

            FailuresPopupVM.ErrorItems.Clear()
            ShowServerError(result.Messages)
            Return data
        End Function

        ''' <summary>
        ''' Fields whose finalize task is already complete are awaited inline, surfacing their
        ''' exceptions at once; pending ones are awaited together with WhenAll. The capacity of 50
        ''' is only an initial list size.
        ''' </summary>
        Private Shared Async Function FinalizePrecreateControlsAsync(page As DataEditPage) As Task
            Dim tasks As New List(Of Task)(50)
            For Each field In page.Fields
                Dim finalizeTask = field.FinalizePrecreateControlIfRequiredAsync()
                If finalizeTask.IsCompleted Then
                    Await finalizeTask
                Else
                    tasks.Add(finalizeTask)
                End If
            Next
            Await Task.WhenAll(tasks)
        End Function

#End Region

    End Class

End Namespace
