' Hosts a pivot grid for a PivotGridPartControl presenter and handles the grid's export,
' wait-graphic and selection-form requests, while PivotViewViewModel supplies the bound title and
' refresh and switch commands. The constructor shows the wait graphic, builds the view model,
' initializes the grid from the presenter's metadata, data and host app info, and only then
' attaches the grid handlers. An export runs from the grid's path request, through a save dialog
' and a directory check, to the grid's completion event, which offers to open the file through the
' host. On Loaded, fields missing from the first data row are switched to NotFilterable while the
' filter bar is built, then switched back. Unloaded detaches the grid handlers and sets a flag so
' the next Loaded attaches them again.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Controls
Imports Renlarex.Core.Data
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.FilterConfiguration
Imports Renlarex.Shared.ControlCenter.Pivot.View
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace PartControls.Pivot.View

    Friend Partial Class PivotView
        Inherits UserControl

        ''' <summary>
        ''' Presenter supplying metadata, data and host services; set once in the constructor, and
        ''' most members dereference it without a null check.
        ''' </summary>
        Private _presenter As PivotGridPartControl = Nothing
        ''' <summary>
        ''' Name and original filter type of each field that UserControl_Loaded switched to
        ''' NotFilterable, read back in its Finally block to restore the types.
        ''' </summary>
        Private _unavailableFilters As New List(Of KeyValuePair(Of String, FilterType))
        ''' <summary>
        ''' True after UserControl_Unloaded_1 has detached the grid handlers, so UserControl_Loaded attaches them again.
        ''' </summary>
        Private _gridHandlersDetached As Boolean = False

        ''' <summary>
        ''' The theme is applied before InitializeComponent. The wait graphic shown here stays up
        ''' after a successful setup until the grid raises HideWaitGraphic; if setup throws, it is
        ''' removed in the Catch.
        ''' </summary>
        Public Sub New(ByVal part As PivotGridPartControl, ByVal isLicenseAvailable As Boolean)

            ' Dieser Aufruf ist für den Designer erforderlich.
            Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            InitializeComponent()
            ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
            _presenter = part
            ' Needs _presenter already assigned, because ShowWaitGraphic reads Host.AppInfo.
            ShowWaitGraphic()
            Try
                ' The setter stores the view model as DataContext, and RefreshPivotTitle raises
                ' the change so the bound title is computed with the presenter's current data.
                ViewModel = New PivotViewViewModel(part)
                ViewModel.RefreshPivotTitle()

                ' The MandantId is turned into a string with the invariant culture, so the grid
                ' gets the same text under any UI culture.
                Me.PivotGrid.Initialize(DirectCast(_presenter.Metadata, PivotPart), _presenter.Data, isLicenseAvailable, _presenter.Host.AppInfo.MandantId.ToString(System.Globalization.CultureInfo.InvariantCulture), _presenter.Host.AppInfo.CurrentUser, _presenter.Host.AppInfo.DisplayName, _presenter.Host.AppInfo.MandantName, _presenter.Host.AppInfo.SecDatenexport, _presenter.Host.AppInfo.IsSOOE)
                ' Handlers are attached only after Initialize returns; if it throws, they are not
                ' attached here, and because _gridHandlersDetached is still False,
                ' UserControl_Loaded does not attach them either.
                AddGridHandlers()
            Catch ex As Exception
                ' Only the exception message is logged, not the stack trace.
                TraceLog.Logger.Error(ex.Message)
                RemoveWaitGraphic()
            End Try
        End Sub

        ''' <summary>
        ''' Attaches the five grid handlers that UserControl_Unloaded_1 detaches.
        ''' </summary>
        Private Sub AddGridHandlers()
            AddHandler PivotGrid.GetExportFilePath, AddressOf pivotView_GetExportFileName
            AddHandler PivotGrid.ExportCompleted, AddressOf pivotView_ExportCompleted
            AddHandler PivotGrid.ShowWaitGraphic, AddressOf ShowWaitGraphic
            AddHandler PivotGrid.HideWaitGraphic, AddressOf RemoveWaitGraphic
            AddHandler PivotGrid.OpenSelectionForm, AddressOf OpenSelectionForm
        End Sub

        ''' <summary>
        ''' Runs when the grid raises GetExportFilePath; fileType selects "csv", "xlsx" or "pdf",
        ''' and any other value does nothing. Each branch follows the same steps: sanitized file
        ''' name, save dialog, writability check, grid export, then the wait graphic, which
        ''' pivotView_ExportCompleted removes.
        ''' </summary>
        Private Sub pivotView_GetExportFileName(ByVal fileType As String)
            Dim filePath As String = ""
            ' Used when there is no metadata; GetFilename replaces an empty or Nothing title with
            ' the Document resource instead.
            Dim partTitle As String = "datei"
            'Setze Dateiname
            If _presenter IsNot Nothing AndAlso _presenter.Metadata IsNot Nothing Then
                partTitle = _presenter.Metadata.Title
            End If
            'RC-15473 Prüfung Sec-Datenexport
            If PartHelper.CheckSecDatenexportWithMessage(_presenter.Host, Me) Then

                Try
                    Select Case fileType
                        Case "csv"
                            ' An empty or Nothing path from the dialog skips the export without a
                            ' message.
                            filePath = _presenter.Host.ShowSaveFileDialog("Nach CSV exportieren", "*.csv", "CSV-Datei (*.csv)|*.csv", GetFilename(partTitle))
                            If Not String.IsNullOrEmpty(filePath) Then
                                If DirectoryWritePossible(filePath) Then
                                    PivotGrid.ExportToCsv(filePath)
                                    ' Shown after ExportToCsv returns, with the ExportPending
                                    ' text; the grid's ExportCompleted event is what takes it down
                                    ' again.
                                    ShowWaitGraphic(My.Resources.Resources.ExportPending)
                                Else
                                    ' Raised when DirectoryWritePossible returns False; the grid
                                    ' is not called and no wait graphic is shown.
                                    _presenter.Host.ShowCustomMessageBox(_presenter, "Das gewählte Verzeichnis ist schreibgeschützt.", MessageType.ErrorEventLogModalYes, "Nach CSV exportieren", My.Resources.Resources.Ok, "", False, True, False, Nothing)
                                End If
                            End If
                        Case "xlsx"
                            filePath = _presenter.Host.ShowSaveFileDialog("Nach XLSX exportieren", "*.xlsx", "XLSX-Datei (*.xlsx)|*.xlsx", GetFilename(partTitle))
                            If Not String.IsNullOrEmpty(filePath) Then
                                If DirectoryWritePossible(filePath) Then
                                    PivotGrid.ExportToXlsx(filePath)
                                    ShowWaitGraphic(My.Resources.Resources.ExportPending)
                                Else
                                    _presenter.Host.ShowCustomMessageBox(_presenter, "Das gewählte Verzeichnis ist schreibgeschützt.", MessageType.ErrorEventLogModalYes, "Nach XLSX exportieren", My.Resources.Resources.Ok, "", False, True, False, Nothing)
                                End If
                            End If
                        Case "pdf"
                            filePath = _presenter.Host.ShowSaveFileDialog("Nach PDF exportieren", "*.pdf", "PDF-Datei (*.pdf)|*.pdf", GetFilename(partTitle))
                            If Not String.IsNullOrEmpty(filePath) Then
                                If DirectoryWritePossible(filePath) Then
                                    PivotGrid.ExportToPdf(filePath)
                                    ShowWaitGraphic(My.Resources.Resources.ExportPending)
                                Else
                                    _presenter.Host.ShowCustomMessageBox(_presenter, "Das gewählte Verzeichnis ist schreibgeschützt.", MessageType.ErrorEventLogModalYes, "Nach PDF exportieren", My.Resources.Resources.Ok, "", False, True, False, Nothing)
                                End If
                            End If
                    End Select
                Catch ex As Exception
                    ' Any exception from the dialog, the check or the export removes the wait
                    ' graphic, is logged, and is reported with the generic ExportNotSucceeded
                    ' message.
                    RemoveWaitGraphic()
                    TraceLog.Logger.Error(ex.Message)
                    _presenter.Host.ShowCustomMessageBox(_presenter, My.Resources.Resources.ExportNotSucceeded, MessageType.ErrorEventLogModal, My.Resources.Resources.ErrorMessage, "", "", False, True, False, Nothing)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' When IsSOOE is False, returns True with no check. Otherwise it tests only the ReadOnly
        ''' attribute of the target file's parent directory, for example C:\out for "C:\out\a.csv".
        ''' An empty path, or any exception while reading the path or the attributes, returns False.
        ''' </summary>
        Private Function DirectoryWritePossible(ByVal filePath As String) As Boolean
            If Not _presenter.Host.AppInfo.IsSOOE Then
                Return True
            End If
            Dim ret As Boolean
            If Not String.IsNullOrEmpty(filePath) Then
                Try
                    Dim f As New IO.FileInfo(filePath)
                    Dim d As New IO.DirectoryInfo(f.DirectoryName)
                    ' Bitmask test: ReadOnly counts as set even when other attribute flags are
                    ' present as well.
                    If (d.Attributes And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                        TraceLog.Logger.Information("Verzeichnis schreibgeschützt:" & f.DirectoryName)
                        ret = False
                    Else
                        ret = True
                    End If
                Catch ex As Exception
                    ret = False
                End Try
            Else
                Return False
            End If
            Return ret
        End Function

        ''' <summary>
        ''' Handles the grid's ExportCompleted. A non-empty filePath counts as success and leads to
        ''' a Yes/No question about opening the file; an empty one shows errorMessage, or
        ''' ExportNotSucceeded when that is empty. DeactivateBeforeLightBox here is balanced by
        ''' ActivateAfterLightBox in OnRequestCSVFileNameMsgBoxOnClose.
        ''' </summary>
        Private Sub pivotView_ExportCompleted(ByVal filePath As String, ByVal errorMessage As String)
            RemoveWaitGraphic()
            If _presenter IsNot Nothing AndAlso _presenter.Host IsNot Nothing Then
                If Not String.IsNullOrEmpty(filePath) Then
                    _presenter.Host.DeactivateBeforeLightBox()
                    Dim msgVm = _presenter.Host.ShowCustomMessageBox(_presenter, My.Resources.Resources.OpenFileImmediately, MessageType.InfoEventLogModalYesNo, My.Resources.Resources.Question, My.Resources.Resources.Yes, My.Resources.Resources.No, False, True, False, Nothing)
                    ' The lambda captures filePath, so the close handler knows which file to open;
                    ' it runs on every StateChanged of this message box.
                    AddHandler msgVm.StateChanged, Sub(s, a)
                                                       OnRequestCSVFileNameMsgBoxOnClose(filePath, DirectCast(s, CustomMessageBoxViewModel), a.State)
                                                   End Sub
                Else
                    _presenter.Host.ShowCustomMessageBox(_presenter, If(String.IsNullOrEmpty(errorMessage), My.Resources.Resources.ExportNotSucceeded, errorMessage), MessageType.ErrorEventLogModal, My.Resources.Resources.ErrorMessage, "", "", False, True, False, Nothing)

                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns the Document resource for an empty or Nothing title; otherwise it replaces each
        ''' character from GetInvalidFileNameChars with "_". On Windows, "Umsatz: 2/3" becomes
        ''' "Umsatz_ 2_3".
        ''' </summary>
        Private Function GetFilename(ByVal partTitle As String) As String
            Dim ret = partTitle
            If String.IsNullOrEmpty(ret) Then Return My.Resources.Resources.Document
            For Each c As Char In IO.Path.GetInvalidFileNameChars
                ret = ret.Replace(c, "_")
            Next c
            Return ret
        End Function

        ''' <summary>
        ''' Button1 is the first button, labelled Yes in pivotView_ExportCompleted. The file is
        ''' opened only if it still exists; a missing file or any failure is just logged.
        ''' </summary>
        Private Sub OnRequestCSVFileNameMsgBoxOnClose(ByVal fileName As String, ByVal msgBoxViewModel As CustomMessageBoxViewModel, ByVal state As StateChangedEventArgs.CustomMessageBoxState)
            If state = StateChangedEventArgs.CustomMessageBoxState.Button1 Then
                Try
                    If System.IO.File.Exists(fileName) Then
                        ' The path is wrapped in double quotes inside the command text, and the
                        ' invariant culture keeps the formatting independent of the UI culture.
                        Dim cmdString As String = String.Format(System.Globalization.CultureInfo.InvariantCulture, "gbShowFile(""{0}"")", fileName)
                        _presenter.Host.CallApplicationFunction(cmdString, Me)
                    Else
                        TraceLog.Logger.Error("Datei " & fileName.Trim & " nicht vorhanden.")
                    End If
                Catch ex As Exception
                    TraceLog.Logger.Error("Datei konnte nicht geöffnet werden")
                End Try
            End If
            ' Closing the box and reactivating the host run for every state, No included, so each
            ' DeactivateBeforeLightBox is matched.
            msgBoxViewModel.Close()
            _presenter.Host.ActivateAfterLightBox()
        End Sub


        ''' <summary>
        ''' Sizing, handler re-attachment and filter setup happen here rather than in the
        ''' constructor because this runs on each load, including reloads after Unloaded.
        ''' </summary>
        Private Sub UserControl_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
            Me.AllowDrop = True
            ' Reattaches the handlers only after UserControl_Unloaded_1 removed them, so a first
            ' load does not attach them twice.
            If _gridHandlersDetached Then
                _gridHandlersDetached = False
                AddGridHandlers()
            End If
            ' The part service is found by the presenter's ServiceGuid, and MaxSize is taken from
            ' the grid's actual rendered size at load time.
            Dim basePartService As BasePartService = ServiceManager.Current.GetService(Of BasePartService)(_presenter.ServiceGuid)
            If basePartService IsNot Nothing Then
                basePartService.MaxSize = New Size(PivotGrid.ActualWidth, PivotGrid.ActualHeight)
            End If
            If Filter IsNot Nothing AndAlso Filter.ViewModel IsNot Nothing Then
                Filter.ViewModel.ServiceGuid = _presenter.ServiceGuid
            End If

            ' Technisch nicht vermeidbar, da diverse Filtertypen auf Strings angewendet nicht filterfähig sind.
            ' Temporär Filter deaktivieren.
            Try
                If _presenter.Data IsNot Nothing AndAlso _presenter.Data.Rows IsNot Nothing AndAlso _presenter.Data.Rows.Count > 0 Then
                    ' Any field that is neither missing from the first row nor UnUsed keeps its
                    ' filter type. A missing, used field has its original filter type saved and is
                    ' set to NotFilterable for now. Only row 0 is checked, and with no rows nothing is
                    ' disabled.
                    For i = 0 To _presenter.MyMetadata.Fields.Count - 1
                        ' Membership is tested by field name in row 0's FieldNames.
                        If Not _presenter.Data.Rows(0).FieldNames.Contains(_presenter.MyMetadata.Fields(i).Name) AndAlso _
                           _presenter.MyMetadata.Fields(i).Type <> PivotPartFieldType.UnUsed Then
                            _unavailableFilters.Add(New KeyValuePair(Of String, FilterType)(_presenter.MyMetadata.Fields(i).Name, _presenter.MyMetadata.Fields(i).FilterType))
                            _presenter.MyMetadata.Fields(i).FilterType = FilterType.NotFilterable
                        End If
                    Next
                End If
                ' PartHelper.GetFields and the filter setup must run while the disabled fields
                ' hold NotFilterable, so they treat those fields as not filterable.
                Dim filterableFields = PartHelper.GetFields(_presenter.MyMetadata, False)
                ' The filter bar is shown only if at least one field still has a filter type other
                ' than NotFilterable; otherwise it stays collapsed.
                If filterableFields IsNot Nothing AndAlso filterableFields.Count(Function(p) p.FilterType <> FilterType.NotFilterable) > 0 Then
                    ' The filter view model receives the metadata while the missing fields still
                    ' hold NotFilterable.
                    Filter.ViewModel.Initialize(_presenter.MyMetadata, _presenter)
                    Filter.Visibility = Visibility.Visible
                Else
                    Filter.Visibility = Visibility.Collapsed
                End If
            Catch ex As Exception
                'Exception tritt bei Verwendung von CompositeViews (Teams) auf, daher ignorieren.
            Finally
                Try
                    For Each unavailableFilter In _unavailableFilters
                        ' Looks each saved field up by name and writes its original FilterType
                        ' back. A Fields collection that is not a DataContainerSet(Of
                        ' PivotPartField) fails the cast, and that error is only logged.
                        DirectCast(_presenter.MyMetadata.Fields, DataContainerSet(Of PivotPartField)).GetItemEx(unavailableFilter.Key).FilterType = unavailableFilter.Value
                    Next
                Catch restoreEx As Exception
                    TraceLog.Logger.Error(restoreEx.Message)
                End Try
            End Try
        End Sub

        ''' <summary>
        ''' Forwards the grid's OpenSelectionForm request to the presenter; does nothing while there
        ''' is no presenter.
        ''' </summary>
        Private Sub OpenSelectionForm()
            If _presenter IsNot Nothing Then
                _presenter.CallSelectionForm()
            End If
        End Sub

        ''' <summary>
        ''' Like the other public forwarders below, this only acts when PivotGrid exists.
        ''' </summary>
        Public Sub ApplyTypeAndSubType()
            If (PivotGrid IsNot Nothing) Then
                PivotGrid.ApplyTypeAndSubTypeAndPosition()
            End If

        End Sub
        Public Sub ApplyGridColumnWidth()
            If (PivotGrid IsNot Nothing) Then
                PivotGrid.ApplyGridColumnWidth()
            End If
        End Sub

        Private Sub UserControl_Unloaded_1(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
            ' These match the five handlers added by AddGridHandlers. Each must name the same
            ' method that was added, or the handler stays attached.
            RemoveHandler PivotGrid.GetExportFilePath, AddressOf pivotView_GetExportFileName
            RemoveHandler PivotGrid.ExportCompleted, AddressOf pivotView_ExportCompleted
            RemoveHandler PivotGrid.ShowWaitGraphic, AddressOf ShowWaitGraphic
            RemoveHandler PivotGrid.HideWaitGraphic, AddressOf RemoveWaitGraphic
            RemoveHandler PivotGrid.OpenSelectionForm, AddressOf OpenSelectionForm
            ' Lets the next UserControl_Loaded know that the handlers must be attached again.
            _gridHandlersDetached = True
        End Sub

        Public Sub UpdatePivotDataSource()
            If (PivotGrid IsNot Nothing) Then
                ' Hands the grid the presenter's current Data, so the presenter must update Data
                ' before calling this.
                PivotGrid.UpdatePivotDataSource(_presenter.Data)
            End If
        End Sub

        Public Sub UpdatePartialBefore()
            ' Paired with UpdatePartialCompleted, which hides the wait graphic again.
            ShowWaitGraphic()
        End Sub

        Public Function IsUpdatePossible() As Boolean
            ' Always returns True; nothing about the view is checked.
            Return True
        End Function

        Public Sub UpdatePartialCompleted()
            RemoveWaitGraphic()
        End Sub

        Public Sub SwitchView()
            If (PivotGrid IsNot Nothing) Then
                PivotGrid.SwitchView()
            End If
        End Sub

        ''' <summary>
        ''' Methode um die Wartegrafiken der Views aufzurufen
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ShowWaitGraphic(Optional ByVal message As String = "")
            ' Hides the grid and puts a new WaitGraphic into WaitControl on every call; the
            ' default empty message is passed through as it is, and the terminal-server flag comes
            ' from the host's AppInfo.
            PivotGrid.Visibility = Visibility.Collapsed
            WaitControl.Visibility = Visibility.Visible
            WaitControl.Content = New Controller.Shared.Graphics.WaitGraphic(True, _presenter.Host.AppInfo.IsTerminalServerClient, message)
        End Sub

        ''' <summary>
        ''' Methode um die Wartegrafiken der Views zu entfernen
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub RemoveWaitGraphic()
            PivotGrid.Visibility = Visibility.Visible
            WaitControl.Visibility = Visibility.Collapsed
            ' Clearing Content releases the wait graphic, so each ShowWaitGraphic builds a new
            ' one.
            WaitControl.Content = Nothing
        End Sub

#Region "ViewModel Property"

        ''' <summary>
        ''' Die Property "ViewModel" liefert oder setzt das PivotViewViewModel (MVVM)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ViewModel() As PivotViewViewModel
            Get
                ' Reads DataContext, which in WPF can be inherited from a parent element; a value
                ' of another type throws InvalidCastException, and Nothing is returned as Nothing.
                Return DirectCast(Me.DataContext, PivotViewViewModel)
            End Get
            Set(ByVal value As PivotViewViewModel)
                Me.DataContext = value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Binding source for the view: a title with the row count, a filter configuration view model,
    ''' and refresh and switch commands that forward to the part control.
    ''' </summary>
    Friend Class PivotViewViewModel
        Inherits ViewModelBase

#Region "Class Members"

        Private WithEvents _partControl As PivotGridPartControl


        ''' <summary>
        ''' Created once with the view model and exposed through FilterConfigurationViewModel.
        ''' </summary>
        Private ReadOnly _filterConfigurationViewModel As New FilterConfigurationViewModel()
        Private _masterRefreshCommand As DelegateCommand
        Private _masterSwitchCommand As DelegateCommand


#End Region

#Region ".ctor"

        Public Sub New(ByVal part As PivotGridPartControl)
            MyBase.New()
            _partControl = part
            ' Both commands are built once here and returned as the same instances by their
            ' properties.
            _masterRefreshCommand = New DelegateCommand(AddressOf OnMasterRefresh)
            _masterSwitchCommand = New DelegateCommand(AddressOf OnMasterSwitch)
        End Sub

#End Region

#Region "Class Properties"

        Public ReadOnly Property PivotTitle As String
            Get
                ' With no part control the title is "". Otherwise, if the data, its rows and the
                ' DataRowCount resource all exist, the formatted count is appended after a space;
                ' if not, only the title is returned.
                If _partControl IsNot Nothing Then
                    Dim retString As String = _partControl.Title
                    If _partControl.Data IsNot Nothing AndAlso _partControl.Data.Rows IsNot Nothing AndAlso My.Resources.Resources.ResourceManager.GetString("DataRowCount", CultureInfo.CurrentCulture) IsNot Nothing Then
                        ' The count is formatted with "N0" in the invariant culture, so 12345 rows
                        ' become "12,345" before being inserted into the DataRowCount format.
                        retString = retString & " " & String.Format(CultureInfo.InvariantCulture, My.Resources.Resources.ResourceManager.GetString("DataRowCount", CultureInfo.CurrentCulture), CInt(_partControl.Data.Rows.Count).ToString("N0", CultureInfo.InvariantCulture))
                    End If
                    Return retString
                Else
                    Return ""
                End If

            End Get
        End Property

        Public ReadOnly Property FilterConfigurationViewModel As FilterConfigurationViewModel
            Get
                Return _filterConfigurationViewModel
            End Get
        End Property
        Public ReadOnly Property MasterRefreshCommand As Input.ICommand
            Get
                Return _masterRefreshCommand
            End Get
        End Property

        Public ReadOnly Property MasterSwitchCommand As Input.ICommand
            Get
                Return _masterSwitchCommand
            End Get
        End Property

        Public ReadOnly Property CanSwitchView() As Boolean
            Get
                ' With no part control nothing is returned explicitly, so the property yields the
                ' Boolean default False.
                If _partControl IsNot Nothing Then
                    Return _partControl.CanSwitchView
                End If
            End Get
        End Property


#End Region


        Public Sub RefreshPivotTitle()
            ' PivotTitle is computed on each read, so bindings only pick up new data or row counts
            ' after this raises the change notification.
            OnPropertyChanged("PivotTitle")
        End Sub
        Private Sub OnMasterRefresh(ByVal parameter As Object)
            If _partControl IsNot Nothing Then
                ' Both arguments are fixed values passed straight to the part control's Update.
                _partControl.Update(True, False)
            End If
        End Sub

        Private Sub OnMasterSwitch(ByVal parameter As Object)
            If _partControl IsNot Nothing Then
                ' Same operation that PivotView.SwitchView reaches, here started from the bound
                ' command.
                _partControl.SwitchView()
            End If
        End Sub

        Public Sub Save()
            If _partControl IsNot Nothing Then
                ' Forwards the save to the part control; does nothing without one.
                _partControl.SaveConfiguration()
            End If
        End Sub
    End Class
End Namespace
