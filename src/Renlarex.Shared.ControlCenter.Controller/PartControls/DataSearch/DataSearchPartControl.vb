' Builds a search dialog from a master part and an optional detail part, lets the user pick rows
' in the master, and hands the chosen key values back to the part that opened it. The constructor
' finds the caller's service through the "CallerGuid" named parameter, and that service's
' DataSearchArgs seed ad-hoc filters on the master's fields. Later, the same DataSearchArgs
' receive the accepted values. Choosing an item in the master stores its drilldown parameter and
' refreshes the active detail part. When ReturnToCaller is set, accepting sends the first row's
' key values through that delegate and closes the light box. Otherwise the rows are kept in
' _rowsAccepted and written into the caller's fields during Release.
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Threading
Imports DevExpress.Xpf.Editors
Imports Renlarex.Core.Data
Imports Renlarex.Core.Extensions
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataSearch.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter
Imports Renlarex.Shared.RealTimeData.Common.Utilities

Namespace PartControls.DataSearch
    Partial Public Class DataSearchPartControl
        Inherits PartControlBase

        ''' <summary>
        ''' Created in InitializeView and cleared in Release; UpdateDetailPart and
        ''' InitializeCommandBindings do nothing while it is Nothing.
        ''' </summary>
        Private _view As DataSearchPartView
        ''' <summary>
        ''' Holds the master and detail part controls. It is replaced on every InitializeView and
        ''' set to Nothing in Release, which makes OnMasterItemSelected and UpdateDetailPart return
        ''' early afterwards.
        ''' </summary>
        Private _viewModel As New DataSearchPartViewModel
        ''' <summary>
        ''' Service of the part that opened the search, resolved from the CallerGuid parameter. Its
        ''' DataSearchArgs carry the user input, the multi-select flag and the caller's fields. It
        ''' stays Nothing when the parameter is missing, and every path that writes back to the
        ''' caller then returns early.
        ''' </summary>
        Private _callerService As BasePartService
        ''' <summary>
        ''' Raised before results go back, both on abort through the delegate and in
        ''' RaiseDataSearchPartClosed.
        ''' </summary>
        Public Event ClosePartProgrammatically As EventHandler

        Public Delegate Sub ShowDataSearchReturnDelegate(parameters As SearchDataRecordParameters)

        ''' <summary>
        ''' The caller lookup runs here, before Initialize and InitializeView, because the ad-hoc
        ''' filters must already sit on the master's field metadata when the master control is
        ''' created. CreatePartControl also reads the caller's multi-select flag.
        ''' </summary>
        Public Sub New(host As IHost, metadata As DataSearchPart, isPreview As Boolean)
            MyBase.New(host, metadata, isPreview)

            ' Bezeichnung des Leistungskontextes bestimmen
            Dim serviceParameter = metadata.NamedParameters.TryGetItem("CallerGuid")
            ' ServiceToFilter parses the parameter value with Guid.Parse, which throws a
            ' FormatException for a value that is not a GUID.
            If serviceParameter IsNot Nothing Then ServiceToFilter(serviceParameter)

            ' Funktionstasten abfangen
            AddHandler Me.KeyDown, AddressOf OnKeyboardKeyDown
        End Sub

        ''' <summary>
        ''' Funktionstasten abfangen
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub OnKeyboardKeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs)
            ' The help key joins name, partner id and package id with underscores, so name
            ' "Search", partner 12 and package 7 give "Search_12_7".
            If e.Key = Input.Key.F1 Then
                Host.ShowHelp(String.Join("_", {MyMetadata.Name, MyMetadata.PartnerId, MyMetadata.PackageId}))
            End If
        End Sub

#Region "Properties"
        ''' <summary>
        ''' Die Metadaten des Parts.
        ''' </summary>
        Public Shadows ReadOnly Property MyMetadata As DataSearchPart
            Get
                ' DirectCast throws an InvalidCastException if the base metadata is not a
                ' DataSearchPart; the constructor only accepts a DataSearchPart.
                Return DirectCast(MyBase.Metadata, DataSearchPart)
            End Get
        End Property

        ''' <summary>
        ''' Dieser Parameter enthält die Auswahl der Master-Part
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MasterDrilldownParams As DrilldownParameter = Nothing

        ''' <summary>
        ''' Callback-Methode, über die die aufrufende Part über den Aufruf der DataSearchPart benachrichtigt wird
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ReturnToCaller As ShowDataSearchReturnDelegate = Nothing

        ''' <summary>
        ''' Argumente für den Aufruf von ReturnToCaller
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ReturnToCallerArgs As SearchDataRecordParameters = Nothing
#End Region

#Region "Overrides"

        ''' <summary>
        ''' The base initialization runs first, then SetService pushes this part's metadata and
        ''' named parameters into the service registered under its own ServiceGuid.
        ''' </summary>
        Public Overrides Sub Initialize()
            ' Never forget to do that!
            MyBase.Initialize()

            If Metadata Is Nothing Then Return

            ' Service füllen
            SetService()
        End Sub

        ''' <summary>
        ''' Tears the dialog down and delivers any pending result. The order matters: the child
        ''' parts are released first, then the result goes to the caller, and only then are the
        ''' caller's DataSearchArgs cleared, because DataRowToCaller still reads them.
        ''' </summary>
        Public Overrides Sub Release()
            If _viewModel IsNot Nothing Then
                If _viewModel.Master IsNot Nothing Then
                    ' The handlers are removed before Master.Release so a master that is being
                    ' released cannot call back into this control.
                    RemoveHandler _viewModel.Master.ItemSelected, AddressOf OnMasterItemSelected
                    RemoveHandler _viewModel.Master.AsyncLoadCompleted, AddressOf OnMasterAsyncLoadCompleted
                    Dim dataSearchHandler = TryCast(_viewModel.Master, IDataSearchHandler)
                    If dataSearchHandler IsNot Nothing Then
                        RemoveHandler dataSearchHandler.AcceptSelectedRow, AddressOf OnAcceptSelectedRow
                        RemoveHandler dataSearchHandler.CanAcceptRowWithEnter, AddressOf OnCanAcceptRowWithEnter
                    End If
                    _viewModel.Master.Release()
                End If

                If _viewModel.Detail IsNot Nothing Then
                    _viewModel.Detail.Release()
                End If

                ' From here on, handlers that check _viewModel treat the control as gone.
                _viewModel = Nothing
                _view = Nothing
            End If

            ' Da die Part nur zeitweise benötigt wird, muss sie vollständig aufgeräumt werden. Die Part darf nicht als reuseable markiert werden, da sonst der Aufruf Card vs Lightbox vertauscht wird.
            Me.Content = Nothing

            ' Accept and the abort command both set ReturnToCaller to Nothing after invoking it.
            ' So if it is still set here, the dialog closed some other way, and the caller is
            ' notified with whatever Cancel value the args currently hold.
            If ReturnToCaller IsNot Nothing Then
                ' Rückmeldung an Caller
                ReturnToCaller.Invoke(ReturnToCallerArgs)
            ElseIf _rowsAccepted IsNot Nothing Then
                ' Zeilen-Füllung beim Caller über Restservice
                DataRowToCaller(_rowsAccepted)
            End If
            ' Cleared so that a second Release cannot write the same rows into the caller again.
            _rowsAccepted = Nothing

            ' Clearing DataSearchArgs disconnects this search from the caller; CloseMainLightbox,
            ' RaiseDataSearchPartClosed and DataRowToCaller all return early without it.
            If _callerService IsNot Nothing Then
                _callerService.DataSearchArgs = Nothing
            End If
            ReturnToCaller = Nothing
            ReturnToCallerArgs = Nothing

            ' The base release runs last, after every caller-related state has been reset.
            MyBase.Release()
        End Sub

        ''' <summary>
        ''' Rebuilds the view model, the master and detail controls, and the view from the current
        ''' metadata each time the view is initialized.
        ''' </summary>
        Protected Overrides Sub InitializeView(dataIn As Object)
            ' View-Model zurücksetzen
            If Content IsNot Nothing Then Content = Nothing
            _viewModel = New DataSearchPartViewModel

            ' Master-Part
            Dim factory As New PartFactory(Host)
            ' Without a master instance, only an error graphic is shown and no view is built.
            ' InitializeCommandBindings is then never reached, so the accept and abort commands
            ' stay unbound.
            If MyMetadata.MasterPart Is Nothing OrElse MyMetadata.MasterPart.Instance Is Nothing Then
                Content = New ErrorGraphic(My.Resources.MissingLicense)
                Return
            End If
            ' The master is created before the detail because CreatePartControl gives a new
            ' control the master's ServiceGuid as ParentServiceGuid. While the master itself is
            ' being created, Master is still Nothing, so only the detail gets a parent.
            _viewModel.Master = CreatePartControl(MyMetadata.MasterPart.Instance, factory, False)
            ' Callbacks einbinden (für die Auswahlfunktion an der Master-Part)
            If _viewModel.Master IsNot Nothing Then
                ' ItemSelected drives the detail drilldown, and AsyncLoadCompleted refreshes the
                ' master title.
                AddHandler _viewModel.Master.ItemSelected, AddressOf OnMasterItemSelected
                AddHandler _viewModel.Master.AsyncLoadCompleted, AddressOf OnMasterAsyncLoadCompleted
                Dim dataSearchHandler = TryCast(_viewModel.Master, IDataSearchHandler)
                If dataSearchHandler IsNot Nothing Then
                    ' These two events exist only when the master implements IDataSearchHandler; a
                    ' master without it can still be shown, but rows cannot be accepted through
                    ' it.
                    AddHandler dataSearchHandler.AcceptSelectedRow, AddressOf OnAcceptSelectedRow
                    AddHandler dataSearchHandler.CanAcceptRowWithEnter, AddressOf OnCanAcceptRowWithEnter
                End If
            End If

            ' Detail-Part
            If MyMetadata.DetailPart IsNot Nothing AndAlso MyMetadata.DetailPart.Instance IsNot Nothing Then
                ' The detail is optional; when it is missing, _viewModel.Detail stays Nothing and
                ' selecting in the master stores no drilldown.
                _viewModel.Detail = CreatePartControl(MyMetadata.DetailPart.Instance, factory, True)
            End If

            ' neue View anzeigen
            _view = New DataSearchPartView(Me)
            ' The view becomes the content before its ViewModel is set, and the command bindings
            ' are added last because they attach to _view.
            Me.Content = _view
            _view.ViewModel = _viewModel
            InitializeCommandBindings()
        End Sub

        ''' <summary>
        ''' Creates, links, initializes and activates one child part. It returns Nothing for missing
        ''' metadata and throws for a missing factory.
        ''' </summary>
        Private Function CreatePartControl(metadataIn As Part, factory As PartFactory, isDetailPart As Boolean) As IPartControl
            If factory Is Nothing Then Throw New ArgumentNullException(NameOf(factory))
            If metadataIn Is Nothing Then Return Nothing
            Dim partControl As IPartControl = factory.CreatePartControl(metadataIn, False)
            ' Only a control created after the master gets a parent GUID, which in practice means
            ' the detail.
            If _viewModel.Master IsNot Nothing Then partControl.ParentServiceGuid = _viewModel.Master.ServiceGuid
            ' Every child learns the GUID of this search part.
            partControl.DataSearchServiceGuid = Me.ServiceGuid

            partControl.Initialize()
            ' The child's service is looked up only after Initialize, by the child's own
            ' ServiceGuid; when none is found, the IsDetail and IsMaster flags are simply not set.
            Dim service = ServiceManager.Current.GetService(Of BasePartService)(partControl.ServiceGuid)
            If isDetailPart Then
                If service IsNot Nothing Then service.IsDetail = True
            Else
                Dim dataSearchHandler = TryCast(partControl, IDataSearchHandler)
                If dataSearchHandler IsNot Nothing Then
                    dataSearchHandler.HasDataSearchParent = True
                    If _callerService IsNot Nothing AndAlso _callerService.DataSearchArgs IsNot Nothing Then
                        ' Without caller args, IsMultiSelect keeps the handler's own default;
                        ' AcceptCommand_CanExecute allows multi-selection only when this flag is
                        ' True.
                        dataSearchHandler.IsMultiSelect = _callerService.DataSearchArgs.IsMultiSelectAllowed
                    End If
                End If
                If service IsNot Nothing Then service.IsMaster = True
            End If
            ' Both children are forced onto page index 1 of their layout.
            partControl.Metadata.Layout.PageIndex = 1
            ' The master starts active; the detail starts inactive, and DetailPanelBecameVisible
            ' turns it on only once a drilldown exists.
            If isDetailPart Then
                partControl.IsActive = False
            Else
                partControl.IsActive = True
            End If
            ' Prepare is called with True before Activate; the control is returned already
            ' initialized and activated.
            partControl.Prepare(True)
            partControl.Activate()

            Return partControl
        End Function

        ''' <summary>
        ''' Loads no data and always returns Nothing; its only job is to make sure the master and
        ''' detail instances have a configuration id and a layout before they are used.
        ''' </summary>
        Protected Overrides Function LoadData(ByVal workerIn As WorkerIn, ByRef cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress)) As Object
            ' Daten bei Caller abholen
            If Metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Return Nothing
            End If

            ' faule Fehler verhindern: Master und Detail-Part bitten GUID zu generieren, wenn sie noch keine haben
            If MyMetadata.MasterPart IsNot Nothing AndAlso MyMetadata.MasterPart.Instance IsNot Nothing Then
                ' A new GUID is written to both the search metadata and the master instance so the
                ' two stay equal, and HasChanges marks the metadata for saving.
                If String.IsNullOrEmpty(MyMetadata.MasterPartConfigurationId) Then
                    MyMetadata.MasterPartConfigurationId = Guid.NewGuid().ToString
                    MyMetadata.MasterPart.Instance.ConfigurationId = MyMetadata.MasterPartConfigurationId
                    MyMetadata.HasChanges = True
                End If
                If MyMetadata.MasterPart.Instance.Layout Is Nothing Then
                    MyMetadata.MasterPart.Instance.Layout = New PartLayout
                    ' The new layout height is the larger of Height and MinimumHeight, so Height
                    ' 120 with MinimumHeight 200 gives 200.
                    MyMetadata.MasterPart.Instance.Layout.Height = Math.Max(MyMetadata.MasterPart.Instance.Height, MyMetadata.MasterPart.Instance.MinimumHeight)
                End If
            End If
            If MyMetadata.DetailPart IsNot Nothing AndAlso MyMetadata.DetailPart.Instance IsNot Nothing Then
                ' For the detail, the test is on the instance's own ConfigurationId, and the new
                ' GUID is copied to the search metadata as well.
                If String.IsNullOrEmpty(MyMetadata.DetailPart.Instance.ConfigurationId) Then
                    MyMetadata.DetailPartConfigurationId = Guid.NewGuid().ToString
                    MyMetadata.DetailPart.Instance.ConfigurationId = MyMetadata.DetailPartConfigurationId
                End If
                If MyMetadata.DetailPart.Instance.Layout Is Nothing Then
                    MyMetadata.DetailPart.Instance.Layout = New PartLayout
                    ' Same height rule as for the master: the larger of the instance's Height and
                    ' MinimumHeight.
                    MyMetadata.DetailPart.Instance.Layout.Height = Math.Max(MyMetadata.DetailPart.Instance.Height, MyMetadata.DetailPart.Instance.MinimumHeight)
                End If
            End If

            Return Nothing
        End Function

        Public Overrides Sub OpenProperties()
            ' Properties are NOT avaible here. But you can give the user some visual feedback to let him know.
        End Sub

        ''' <summary>
        ''' The view's layout is updated before the current tab host is synchronised, so the saved
        ''' layout reflects what is on screen; then the view model saves.
        ''' </summary>
        Protected Overrides Sub PrepareForSaving()
            Dim UserControl = TryCast(Me.Content, DataSearchPartView)
            If UserControl IsNot Nothing Then
                UserControl.UpdateLayout()
                UserControl.SynchroniseLayout(UserControl.TabHost.CurrentHost)
            End If
            If _viewModel IsNot Nothing Then
                _viewModel.Save()
            End If
        End Sub

        ''' <summary>
        ''' With data, the master is awaited first and the detail is refreshed through
        ''' UpdateDetailPart so it picks up the current drilldown. Without data, both children are
        ''' awaited in turn with the same flags.
        ''' </summary>
        Protected Overrides Async Function UpdateViewAsync(withData As Boolean, cancellationToken As CancellationToken, Optional ignoreHighResourcesFlag As Boolean = False, Optional deleteFilters As Boolean = False) As Task
            If _viewModel IsNot Nothing Then
                If withData Then
                    If _viewModel.Master IsNot Nothing Then Await _viewModel.Master.UpdateAsync(withData, cancellationToken, ignoreHighResourcesFlag, deleteFilters)
                    UpdateDetailPart()
                Else
                    If _viewModel.Master IsNot Nothing Then Await _viewModel.Master.UpdateAsync(withData, cancellationToken, ignoreHighResourcesFlag, deleteFilters)
                    If _viewModel.Detail IsNot Nothing Then Await _viewModel.Detail.UpdateAsync(withData, cancellationToken, ignoreHighResourcesFlag, deleteFilters)
                End If
            End If
        End Function

        ''' <summary>
        ''' Only marks the caller's search as closing; with no caller args it does nothing. Stopping
        ''' DispFrame lets a frame that is still waiting on the dialog end.
        ''' </summary>
        Public Overrides Sub CloseMainLightbox()
            If _callerService IsNot Nothing Then
                If _callerService.DataSearchArgs Is Nothing Then Return
                With _callerService.DataSearchArgs
                    .Closing = True
                    'Das kann passieren, wenn ein Dialog direkt beim Öffnen wieder geschlossen wird
                    If .DispFrame IsNot Nothing Then .DispFrame.Continue = False
                End With
            End If
        End Sub

        Private Sub OnMasterItemSelected(ByVal sender As Object, ByVal e As ItemSelectedEventArgs)
            If _viewModel Is Nothing Then Return

            ' DirectCast requires the master to be a PartControlBase; the plain Or evaluates both
            ' type checks. An error or info graphic as master content means there is no real
            ' selection to drill into.
            If _viewModel.Master IsNot Nothing AndAlso (TypeOf DirectCast(_viewModel.Master, PartControlBase).Content Is ErrorGraphic Or TypeOf DirectCast(_viewModel.Master, PartControlBase).Content Is InfoGraphic) Then
                ' damit kann auch nicht die Detail-Part aktualisiert werden
            Else
                ' The drilldown parameter is only stored when a detail part exists; without a
                ' detail, the selection has no effect here.
                If _viewModel.Detail IsNot Nothing Then
                    ' Drilldown-Parameter für die Master-Part ergänzen
                    MasterDrilldownParams = e.Parameter
                    UpdateDetailPart()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Passes the current master selection to whichever detail tab is active.
        ''' HasMasterSelectedData is True exactly when a drilldown parameter has been stored.
        ''' </summary>
        Public Sub UpdateDetailPart()
            If _view Is Nothing Then Return
            If _viewModel Is Nothing Then Return

            HasMasterSelectedData = MasterDrilldownParams IsNot Nothing

            ' aktuelle Detail-Part abrufen
            Dim detailPartControl = _view.GetActiveDetailPart()
            ' Detail tabs that are not active are not touched here; DetailPanelBecameVisible can
            ' be called for them when they are shown.
            If (detailPartControl IsNot Nothing) Then
                ' HasMasterSelectedData übertragen
                detailPartControl.HasMasterSelectedData = HasMasterSelectedData
                ' Aktualisierung vornehmen
                DetailPanelBecameVisible(detailPartControl)
            End If
        End Sub

        ''' <summary>
        ''' -> Sichtbarkeit etc...
        ''' </summary>
        ''' <param name="partControl"></param>
        Public Sub DetailPanelBecameVisible(partControl As IPartControl)
            ' IsActive auf False, falls nicht gedrillt wurde, andernfalls auf True -> der Status ist nur für master und bei aktivem Drilldown sichtbar
            partControl.IsActive = MasterDrilldownParams IsNot Nothing
            ' A Nothing drilldown clears the detail's drilldown, which together with IsActive
            ' False leaves the detail unfiltered and inactive.
            partControl.Metadata.Drilldown = MasterDrilldownParams

            ' Synchronously update the data of the detail, if the detail is already the active detail part.
            partControl.Update(True, False)
        End Sub

        ''' <summary>
        ''' The token is forwarded to the master first and then to the detail.
        ''' </summary>
        Public Overrides Sub Notify(ByVal token As String)
            If _viewModel.Master IsNot Nothing Then _viewModel.Master.Notify(token)
            If _viewModel.Detail IsNot Nothing Then _viewModel.Detail.Notify(token)
        End Sub

        ''' <summary>
        ''' The search exposes its own named parameters, including CallerGuid, as the master/detail
        ''' parameters that SetService hands to its service.
        ''' </summary>
        Public Overrides Function GetMasterDetailParameters() As NamedParameters
            Return Me.Metadata.NamedParameters
        End Function
#End Region

        ''' <summary>
        ''' If no service is registered under this part's ServiceGuid, nothing is set.
        ''' </summary>
        Private Sub SetService()
            Dim service As BasePartService = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)
            If service IsNot Nothing Then
                ' Service initiieren
                service.Metadata = MyMetadata
                service.NamedParameters = GetMasterDetailParameters()
            End If
        End Sub


        ''' <summary>
        ''' The master title is rebuilt each time the master finishes an asynchronous load, for
        ''' example when its row count changes.
        ''' </summary>
        Private Sub OnMasterAsyncLoadCompleted(ByVal sender As Object, ByVal e As AsyncLoadCompletedEventArgs)
            _viewModel.RefreshMasterTitle()
        End Sub

        ''' <summary>
        ''' The search part has no key fields of its own; its key columns come from the master
        ''' through KeyField, KeyField2 and KeyField3.
        ''' </summary>
        Protected Overrides Function GetKeyFields() As System.Collections.Generic.List(Of FieldElement)
            Return Nothing
        End Function

        ''' <summary>
        ''' Caller-DataSearchPartFields ggf. mit Daten füllen
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub RaiseDataSearchPartClosed()
            ' Used by the path without a ReturnToCaller delegate. The close event is raised first,
            ' then the caller's edit box text is synchronised with Field1 and focus goes back to
            ' Field1; the field values themselves are written later in Release.
            If _callerService Is Nothing OrElse _callerService.DataSearchArgs Is Nothing Then Return
            Dim searchDialogArgs = _callerService.DataSearchArgs

            RaiseEvent ClosePartProgrammatically(Me, New EventArgs)

            If searchDialogArgs.Field1 IsNot Nothing AndAlso searchDialogArgs.DataClassEdit IsNot Nothing AndAlso searchDialogArgs.DataClassEdit.Text <> searchDialogArgs.Field1.Value Then
                ' UpdateValue is called only when the edit box text differs from Field1's value,
                ' so an unchanged value is not pushed again.
                searchDialogArgs.DataClassEdit.UpdateValue(searchDialogArgs.Field1.Value)
            End If
            If searchDialogArgs.Field1 IsNot Nothing Then searchDialogArgs.Field1.SetFocus()
        End Sub

#Region "Commands"
        Private Sub InitializeCommandBindings()
            If _view Is Nothing Then Return

            ' The accept and abort commands are routed through the view, so they only work while
            ' this view is alive.
            _view.CommandBindings.Add(New CommandBinding(DataSearchPartCommands.AcceptCommand, AddressOf AcceptCommand_Executed, AddressOf AcceptCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(DataSearchPartCommands.AbortCommand, AddressOf AbortCommand_Executed, AddressOf AbortCommand_CanExecute))
        End Sub

        ''' <summary>
        ''' Zero rows or a master without IDataSearchHandler does nothing. More than 100 rows only
        ''' shows a warning, so 150 selected rows give a warning built from 150 and 100 and accept
        ''' nothing. From 1 to 100 rows, they are accepted.
        ''' </summary>
        Public Sub AcceptCommand_Executed(sender As Object, e As Input.ExecutedRoutedEventArgs)
            Dim rows As New List(Of Row)
            Dim dataSearchHandler = TryCast(_viewModel.Master, IDataSearchHandler)
            If dataSearchHandler IsNot Nothing Then
                rows = dataSearchHandler.GetSelectedRows()
            End If
            If rows IsNot Nothing AndAlso rows.Count > 0 Then
                If rows.Count > 100 Then
                    WarningMessage(Host, My.Resources.MaxMultiSelectExceededFormat(rows.Count, 100), True)
                Else
                    Accept(rows)
                End If
            End If
        End Sub

        Public Sub AcceptCommand_CanExecute(sender As Object, e As Input.CanExecuteRoutedEventArgs)
            e.CanExecute = False

            If _viewModel Is Nothing OrElse _viewModel.Master Is Nothing Then Return
            Dim dataSearchHandler = TryCast(_viewModel.Master, IDataSearchHandler)
            If dataSearchHandler Is Nothing Then Return
            ' A single selection can always be accepted. A multiple selection can only be accepted
            ' when the caller allowed multi-select and the master is in the multi-selection state.
            e.CanExecute = dataSearchHandler.SelectionState = ContextMenuManager.SelectionUnit.SingleSelection OrElse (dataSearchHandler.IsMultiSelect AndAlso dataSearchHandler.SelectionState = ContextMenuManager.SelectionUnit.MultiSelection)
        End Sub

        ''' <summary>
        ''' With a delegate, the caller gets Cancel set to True, and the delegate is cleared so
        ''' Release does not invoke it a second time. Without one, the dialog closes with
        ''' _rowsAccepted still Nothing, so Release writes nothing into the caller.
        ''' </summary>
        Public Sub AbortCommand_Executed(sender As Object, e As Input.ExecutedRoutedEventArgs)
            If ReturnToCaller IsNot Nothing Then
                RaiseEvent ClosePartProgrammatically(Me, New EventArgs)
                ReturnToCallerArgs.Cancel = True
                ReturnToCaller.Invoke(ReturnToCallerArgs)
                ReturnToCaller = Nothing
                LightBox.Close()
            Else
                RaiseDataSearchPartClosed()
            End If
        End Sub

        Public Sub AbortCommand_CanExecute(sender As Object, e As Input.CanExecuteRoutedEventArgs)
            ' Aborting is always possible, even before the master is ready.
            e.CanExecute = True
        End Sub

        ''' <summary>
        ''' The master reports a single accepted row; marking it handled keeps the master from
        ''' processing it further, and the row is accepted the same way as through the accept
        ''' command.
        ''' </summary>
        Private Sub OnAcceptSelectedRow(ByVal sender As Object, ByVal e As AcceptSelectedRowEventArgs)
            e.Handled = True
            Dim rows As New List(Of Row)
            rows.Add(New Row(e.Row))
            Accept(rows)
        End Sub

        ''' <summary>
        ''' Holds rows accepted on the path without a delegate until Release passes them to
        ''' DataRowToCaller.
        ''' </summary>
        Private _rowsAccepted As List(Of Row) = Nothing

        ''' <summary>
        ''' On the delegate path, only the first row counts: its three key columns are formatted
        ''' into Key1Value to Key3Value, and a key field with no name gives an empty string. On the
        ''' other path, the rows are stored and the caller's fields are filled later in Release.
        ''' </summary>
        Private Sub Accept(rows As List(Of Row))
            If ReturnToCaller IsNot Nothing Then
                ReturnToCallerArgs.Cancel = False
                ReturnToCallerArgs.Key1Value = DataSearchToParameters(MyMetadata.KeyField, rows.First)
                ReturnToCallerArgs.Key2Value = DataSearchToParameters(MyMetadata.KeyField2, rows.First)
                ReturnToCallerArgs.Key3Value = DataSearchToParameters(MyMetadata.KeyField3, rows.First)
                ReturnToCaller.Invoke(ReturnToCallerArgs)
                ReturnToCaller = Nothing
                LightBox.Close()
            Else
                _rowsAccepted = rows
                'Es ist keiner mehr drauf zum wegschieben
                RaiseDataSearchPartClosed()
            End If
        End Sub

        Private Sub OnCanAcceptRowWithEnter(ByVal sender As Object, ByVal e As CanAcceptRowWithEnterEventArgs)
            'CCT-8539
            e.Handled = True
            ' Enter always accepts the row, whatever the master would decide by itself.
            e.CanAcceptRow = True
        End Sub

        ''' <summary>
        ''' Werte aus der Datasearchpart zurück zum Caller
        ''' </summary>
        Private Sub DataRowToCaller(rows As List(Of Row))
            ' Writes the accepted rows into the caller's fields. Accepted is set before anything
            ' else, so it is True even when the row list is empty.
            If _callerService Is Nothing OrElse _callerService.DataSearchArgs Is Nothing Then Return
            Dim searchDialogArgs = _callerService.DataSearchArgs
            searchDialogArgs.Accepted = True

            Dim dataRow As DataContainer
            ' The first row goes through the normal field path below. Every further row becomes
            ' one MultiSelectValues entry, so 3 rows give entries for rows 2 and 3.
            Dim isMultiSelect As Boolean = (rows.Count > 1)
            If isMultiSelect Then
                searchDialogArgs.MultiSelectValues = New List(Of SearchDialogMultiSelectRowValues)
                For index = 1 To rows.Count - 1
                    dataRow = rows(index)
                    Dim multiSelectRow As New SearchDialogMultiSelectRowValues()
                    If searchDialogArgs.Field1 IsNot Nothing Then multiSelectRow.Field1Name = searchDialogArgs.Field1.Name
                    ' Each entry pairs a caller field name with its value: Field1 with KeyField,
                    ' Matchcode1 with MatchcodeField, Field2 with KeyField2, and Matchcode2 with
                    ' MatchcodeField2. A missing caller field leaves its name empty and its value
                    ' Nothing.
                    multiSelectRow.Field1Value = DataSearchToCallerFieldValue(searchDialogArgs.Field1, MyMetadata.KeyField, dataRow)
                    If searchDialogArgs.Matchcode1 IsNot Nothing Then multiSelectRow.Matchcode1Name = searchDialogArgs.Matchcode1.Name
                    multiSelectRow.Matchcode1Value = DataSearchToCallerFieldValue(searchDialogArgs.Matchcode1, MyMetadata.MatchcodeField, dataRow)
                    If searchDialogArgs.Field2 IsNot Nothing Then multiSelectRow.Field2Name = searchDialogArgs.Field2.Name
                    multiSelectRow.Field2Value = DataSearchToCallerFieldValue(searchDialogArgs.Field2, MyMetadata.KeyField2, dataRow)
                    If searchDialogArgs.Matchcode2 IsNot Nothing Then multiSelectRow.Matchcode2Name = searchDialogArgs.Matchcode2.Name
                    multiSelectRow.Matchcode2Value = DataSearchToCallerFieldValue(searchDialogArgs.Matchcode2, MyMetadata.MatchcodeField2, dataRow)
                    searchDialogArgs.MultiSelectValues.Add(multiSelectRow)
                Next
            End If

            ' With no rows, nothing beyond the Accepted flag is written.
            If rows.Count < 1 Then Return
            dataRow = rows.First

            '-> aktive Werte in die jeweils aktuelle (ggf. spätere) Callerkomponente übertragen
            Dim handled As Boolean = False
            ' The callback can set handled to True by reference to skip the standard transfer
            ' below, the deferred finish step and the multi-select callback.
            If searchDialogArgs.AfterSearchCallback IsNot Nothing Then
                'ggf. von Custom-Kontrollflusslogik abweichen
                searchDialogArgs.AfterSearchCallback(searchDialogArgs, handled)
            End If

            If handled = False Then
                'Standardkontrollfluss
                Dim value As String

                ' Key and matchcode values are transferred in pairs. Field1 and Field2 are written
                ' with ValueUnattendedStart only when a following key field exists, which holds
                ' back their validation until the finish step below.
                value = DataSearchToCallerFieldValue(searchDialogArgs.Field1, MyMetadata.KeyField, dataRow)
                DataSearchToCallerField(value, searchDialogArgs.Field1, searchDialogArgs.Field2 IsNot Nothing)
                value = DataSearchToCallerFieldValue(searchDialogArgs.Matchcode1, MyMetadata.MatchcodeField, dataRow)
                DataSearchToCallerField(value, searchDialogArgs.Matchcode1, False)
                value = DataSearchToCallerFieldValue(searchDialogArgs.Field2, MyMetadata.KeyField2, dataRow)
                DataSearchToCallerField(value, searchDialogArgs.Field2, searchDialogArgs.Field3 IsNot Nothing)
                value = DataSearchToCallerFieldValue(searchDialogArgs.Matchcode2, MyMetadata.MatchcodeField2, dataRow)
                DataSearchToCallerField(value, searchDialogArgs.Matchcode2, False)
                value = DataSearchToCallerFieldValue(searchDialogArgs.Field3, MyMetadata.KeyField3, dataRow)
                DataSearchToCallerField(value, searchDialogArgs.Field3, False)
                value = DataSearchToCallerFieldValue(searchDialogArgs.Matchcode3, MyMetadata.MatchcodeField3, dataRow)
                DataSearchToCallerField(value, searchDialogArgs.Matchcode3, False)

                ' Runs at Input priority after the current work, so validation starts only once
                ' every field has its value. The finish conditions match the start conditions
                ' above, so each field started unattended is finished exactly once.
                Me.Dispatcher.BeginInvoke(Sub()
                                              ' Damit die Validierung und weitere Aktionen erst angestoßen werden, wenn ALLE Werte übertragen wurden, müssen diese erst hiermit freigegeben werden.
                                              If searchDialogArgs.Field1 IsNot Nothing AndAlso searchDialogArgs.Field2 IsNot Nothing Then
                                                  searchDialogArgs.Field1.ValueUnattendedFinish()
                                              End If
                                              If searchDialogArgs.Field2 IsNot Nothing AndAlso searchDialogArgs.Field3 IsNot Nothing Then
                                                  searchDialogArgs.Field2.ValueUnattendedFinish()
                                              End If
                                              ' The multi-select callback gets the args only after
                                              ' the first row's values are in place, and
                                              ' MultiSelectValues is already filled by then.
                                              If isMultiSelect Then
                                                  searchDialogArgs.MultiSelectCallback(searchDialogArgs)
                                              End If
                                          End Sub, DispatcherPriority.Input)
            End If
        End Sub

        ''' <summary>
        ''' Returns Nothing when there is no caller field or no master instance. Otherwise the raw
        ''' column value is converted and formatted using the data type of the master field with
        ''' that column name.
        ''' </summary>
        Private Function DataSearchToCallerFieldValue(callerField As DataFieldViewModel, columnName As String, dataRow As DataContainer) As String
            Dim value As String = Nothing
            If callerField Is Nothing OrElse MyMetadata Is Nothing OrElse MyMetadata.MasterPart Is Nothing OrElse MyMetadata.MasterPart.Instance Is Nothing Then Return value
            Dim dataType As DataTypeExtended = GetFieldDataType(columnName)
            value = Formatting.Format(Conversion.Convert(dataRow(columnName), dataType, True), dataType, True)
            'Übernahme des Datentyps aus dem verknüpften Suchfeld im Caller
            If callerField.DataType = DataTypeDataRecord.Unknown Then
                'Kompatibilitätsmodus, wenn keine neue Datenbank-ExportID erzeugt wurde
                callerField.UpdateTempMetaData_DataType(Conversion.DataTypeExtendedToDataRecord(dataType))
            End If
            Return value
        End Function

        ''' <summary>
        ''' Finds a master field by column name for the list, chart and tree part types. Only the
        ''' list part returns Nothing for an unknown column; chart and tree throw
        ''' NotSupportedException. An instance of the wrong class throws InvalidCastException, and
        ''' any other part type throws NotSupportedException.
        ''' </summary>
        Private Function TryGetField(columnName As String) As FieldElement
            Select Case MyMetadata.MasterPart.Type
                Case PartType.ListPart
                    Dim listPartInstance = TryCast(MyMetadata.MasterPart.Instance, ListPart)
                    If listPartInstance Is Nothing Then Throw New InvalidCastException(MyMetadata.KeyValue)
                    Return listPartInstance.Fields.TryGetItem(columnName)
                Case PartType.ChartPart
                    Dim chartPartInstance = TryCast(MyMetadata.MasterPart.Instance, ChartPart)
                    If chartPartInstance Is Nothing Then Throw New InvalidCastException(MyMetadata.KeyValue)
                    Dim field = chartPartInstance.Fields.TryGetItem(columnName)
                    If field Is Nothing Then Throw New NotSupportedException(columnName)
                    Return field
                Case PartType.TreePart
                    Dim treePartInstance = TryCast(MyMetadata.MasterPart.Instance, TreePart)
                    If treePartInstance Is Nothing Then Throw New InvalidCastException(MyMetadata.KeyValue)
                    Dim field = treePartInstance.Fields.TryGetItem(columnName)
                    If field Is Nothing Then Throw New NotSupportedException(columnName)
                    Return field
                Case Else
                    Throw New NotSupportedException(MyMetadata.MasterPart.Type.ToString)
            End Select
        End Function

        ''' <summary>
        ''' Same lookup as TryGetField, but an unknown column in any of the three part types yields
        ''' DataTypeExtended.Unknown instead of throwing.
        ''' </summary>
        Private Function GetFieldDataType(columnName As String) As DataTypeExtended
            Dim dataType = DataTypeExtended.Unknown
            Select Case MyMetadata.MasterPart.Type
                Case PartType.ListPart
                    Dim listPartInstance = TryCast(MyMetadata.MasterPart.Instance, ListPart)
                    If listPartInstance Is Nothing Then Throw New InvalidCastException(MyMetadata.KeyValue)
                    Dim field = listPartInstance.Fields.TryGetItem(columnName)
                    If field IsNot Nothing Then dataType = field.DataType
                Case PartType.ChartPart
                    Dim chartPartInstance = TryCast(MyMetadata.MasterPart.Instance, ChartPart)
                    If chartPartInstance Is Nothing Then Throw New InvalidCastException(MyMetadata.KeyValue)
                    Dim field = chartPartInstance.Fields.TryGetItem(columnName)
                    If field IsNot Nothing Then dataType = field.DataType
                Case PartType.TreePart
                    Dim treePartInstance = TryCast(MyMetadata.MasterPart.Instance, TreePart)
                    If treePartInstance Is Nothing Then Throw New InvalidCastException(MyMetadata.KeyValue)
                    Dim field = treePartInstance.Fields.TryGetItem(columnName)
                    If field IsNot Nothing Then dataType = field.DataType
                Case Else
                    Throw New NotSupportedException(MyMetadata.MasterPart.Type.ToString)
            End Select
            Return dataType
        End Function

        Private Sub DataSearchToCallerField(value As String, callerField As DataFieldViewModel, isMainField As Boolean)
            If callerField IsNot Nothing Then
                ' The previous autocomplete setting is restored afterwards, so the field behaves
                ' as before once the value is written.
                Dim isAutocompletePossibleOld = callerField.IsAutocompletePossible
                'muss FALSE sein damit die Daten die aus dem Search zum Caller wandern nicht wieder auf Caller-Seite ergänzt werden
                callerField.IsAutocompletePossible = False
                ' A main field starts an unattended value change whose validation is finished
                ' later by ValueUnattendedFinish; other fields get their value set directly.
                If isMainField Then
                    callerField.ValueUnattendedStart(value)
                Else
                    callerField.Value = value
                End If
                callerField.IsAutocompletePossible = isAutocompletePossibleOld
            End If
        End Sub

        ''' <summary>
        ''' Formats one column of a row for the delegate path and needs no caller field. An empty
        ''' column name gives "" without reading the row.
        ''' </summary>
        Private Function DataSearchToParameters(columnName As String, dataRow As DataContainer) As String
            Dim value As String = ""
            If Not String.IsNullOrEmpty(columnName) Then
                Dim dataType As DataTypeExtended = GetFieldDataType(columnName)
                value = Formatting.Format(Conversion.Convert(dataRow(columnName), dataType, True), dataType, True)
            End If
            Return value
        End Function
#End Region

        ''' <summary>
        ''' Teile die Namen aus der Servicedefinition in den Filter auf
        ''' </summary>
        Private Sub ServiceToFilter(parameter As NamedParameter)
            ' Any filter set below lands on the master's field metadata, which InitializeView
            ' later turns into the master control.
            _callerService = ServiceManager.Current.GetService(Of BasePartService)(Guid.Parse(parameter.Value))
            If _callerService Is Nothing OrElse _callerService.DataSearchArgs Is Nothing Then Return
            '-> anmelden
            _callerService.DataSearchArgs.Host = Host
            ' The caller's typed input becomes a "contains" filter on the key field after
            ' trimming. Input "  4711 " filters for "4711"; input of only spaces sets no filter.
            If Not String.IsNullOrEmpty(_callerService.DataSearchArgs.UserInputValue) Then
                'vom Payload des Callers übermittelte Werte als Filterwerte übernehmen
                Dim field = TryGetField(MyMetadata.KeyField)
                If field IsNot Nothing Then
                    Dim userInput = _callerService.DataSearchArgs.UserInputValue.Trim()
                    If Not String.IsNullOrEmpty(userInput) Then
                        field.AdHocFilter = New FieldFilter()
                        field.AdHocFilter.FieldName = field.Name
                        field.AdHocFilter.FilterType = FilterType.Beinhaltet
                        field.AdHocFilter.FilterValue1 = userInput
                        field.AdHocFilter.IsFilterActive = True
                    End If
                End If
            End If
            ' The matchcode input is handled the same way, on the matchcode field.
            If Not String.IsNullOrEmpty(_callerService.DataSearchArgs.UserInputMatchcode) Then
                'vom Payload des Callers übermittelte Werte als Filterwerte übernehmen
                Dim field = TryGetField(MyMetadata.MatchcodeField)
                If field IsNot Nothing Then
                    Dim userInput = _callerService.DataSearchArgs.UserInputMatchcode.Trim()
                    If Not String.IsNullOrEmpty(userInput) Then
                        field.AdHocFilter = New FieldFilter()
                        field.AdHocFilter.FieldName = field.Name
                        field.AdHocFilter.FilterType = FilterType.Beinhaltet
                        field.AdHocFilter.FilterValue1 = userInput
                        field.AdHocFilter.IsFilterActive = True
                    End If
                End If
            End If
            'Additional
            If _callerService.DataSearchArgs.AdditionalParameters IsNot Nothing Then
                ' A name ending in "__Von" is a lower bound and one ending in "__Bis" an upper
                ' bound for the field named without the suffix. "Amount__Von"=10 with
                ' "Amount__Bis"=20 gives Between 10 and 20 on Amount. Every other name uses the
                ' parameter's own FilterType. Each new filter replaces any earlier ad-hoc filter
                ' on the same field.
                For Each Param In _callerService.DataSearchArgs.AdditionalParameters

                    Dim tmpName = Param.Name
                    If tmpName.EndsWith("__Von") Then
                        tmpName = tmpName.Replace("__Von", "")

                        Dim nameTo = tmpName & "__Bis"
                        Dim valueFrom = Param.Value
                        Dim valueTo As String = Nothing
                        Dim paramTo = _callerService.DataSearchArgs.AdditionalParameters.FromName(nameTo)
                        If paramTo IsNot Nothing Then
                            valueTo = paramTo.Value
                        End If

                        'vom Payload des Callers übermittelte Werte als Filterwerte übernehmen
                        Dim field = TryGetField(tmpName)
                        If field IsNot Nothing Then
                            ' Both bounds give Between, only a lower bound gives EqualOrGreater,
                            ' and only an upper bound gives EqualOrLess with the upper value in
                            ' FilterValue1.
                            If Not String.IsNullOrEmpty(valueFrom) And Not String.IsNullOrEmpty(valueTo) Then
                                field.AdHocFilter = New FieldFilter()
                                field.AdHocFilter.FieldName = field.Name
                                field.AdHocFilter.FilterType = FilterType.Between
                                field.AdHocFilter.FilterValue1 = valueFrom
                                field.AdHocFilter.FilterValue2 = valueTo
                                field.AdHocFilter.IsFilterActive = True
                                field.AdHocFilter.ControlDeactivated = Param.DeactivateFilerControl
                            ElseIf Not String.IsNullOrEmpty(valueFrom) And String.IsNullOrEmpty(valueTo) Then
                                field.AdHocFilter = New FieldFilter()
                                field.AdHocFilter.FieldName = field.Name
                                field.AdHocFilter.FilterType = FilterType.EqualOrGreater
                                field.AdHocFilter.FilterValue1 = valueFrom
                                field.AdHocFilter.IsFilterActive = True
                                field.AdHocFilter.ControlDeactivated = Param.DeactivateFilerControl
                            ElseIf String.IsNullOrEmpty(valueFrom) And Not String.IsNullOrEmpty(valueTo) Then
                                field.AdHocFilter = New FieldFilter()
                                field.AdHocFilter.FieldName = field.Name
                                field.AdHocFilter.FilterType = FilterType.EqualOrLess
                                field.AdHocFilter.FilterValue1 = valueTo
                                field.AdHocFilter.IsFilterActive = True
                                field.AdHocFilter.ControlDeactivated = Param.DeactivateFilerControl
                            End If
                        End If
                    ElseIf tmpName.EndsWith("__Bis") Then

                        tmpName = tmpName.Replace("__Bis", "")
                        'vom Payload des Callers übermittelte Werte als Filterwerte übernehmen
                        Dim field = TryGetField(tmpName)
                        If field IsNot Nothing Then
                            Dim nameFrom = tmpName & "__Von"
                            Dim valueTo = Param.Value
                            Dim paramFrom = _callerService.DataSearchArgs.AdditionalParameters.FromName(nameFrom)
                            ' An upper bound builds its own filter only when no matching "__Von"
                            ' parameter exists; otherwise the "__Von" branch has already taken
                            ' both bounds into account.
                            If paramFrom Is Nothing And Not String.IsNullOrEmpty(valueTo) Then
                                field.AdHocFilter = New FieldFilter()
                                field.AdHocFilter.FieldName = field.Name
                                field.AdHocFilter.FilterType = FilterType.EqualOrLess
                                field.AdHocFilter.FilterValue1 = valueTo
                                field.AdHocFilter.IsFilterActive = True
                                field.AdHocFilter.ControlDeactivated = Param.DeactivateFilerControl
                            End If
                        End If

                    Else
                        ''vom Payload des Callers übermittelte Werte als Filterwerte übernehmen
                        Dim field = TryGetField(tmpName)
                        ' A plain parameter with an empty value sets no filter; ControlDeactivated
                        ' is copied from the parameter in every branch.
                        If field IsNot Nothing AndAlso Not String.IsNullOrEmpty(Param.Value) Then
                            field.AdHocFilter = New FieldFilter()
                            field.AdHocFilter.FieldName = field.Name
                            'Unterstützung von Equals etc.
                            field.AdHocFilter.FilterType = Param.FilterType
                            field.AdHocFilter.FilterValue1 = Param.Value
                            field.AdHocFilter.IsFilterActive = True
                            field.AdHocFilter.ControlDeactivated = Param.DeactivateFilerControl
                        End If

                    End If
                Next
            End If
        End Sub
    End Class
End Namespace
