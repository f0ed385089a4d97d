' Builds and runs the view model of a selection dialog. InitializePartView creates one page view
' model per metadata page. For a report it also adds a generated printer page (printers, paper
' bins for first, following and last pages, copies, margins), filled from the stored report
' printer record or from the previous selection. Value changes on printer fields flow into the
' dependent printer and paper-bin fields, and installed printers and paper sources are read
' through System.Drawing.Printing and cached per instance. Named user settings are stored as
' filter configurations on the selection part and saved through the real-time data core.
' Validation errors, macro messages and function failures all go into one failures popup that
' closes itself three seconds after it opens.
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports DevExpress.Xpf.Docking
Imports System.Globalization
Imports System.Linq
Imports System.Xml.Linq
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Shared.ControlCenter.Controller.MyDockLayoutManager
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter
Imports Renlarex.Shared.RealTimeData.Common.Exceptions
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports System.Windows

Namespace PartControls.Selection.View
    ''' <summary>
    ''' Acts as the part view model and also as the layout adapter that picks the dock group for its
    ''' view. Whether a report part was passed to the constructor decides all printer-related
    ''' behaviour.
    ''' </summary>
    Friend Class SelectionPartViewModel
        Inherits PartViewModelBase
        Implements ILayoutAdapter

        ''' <summary>
        ''' Signature of UpdateFocusedField; sender is always this view model and the arguments
        ''' carry no data.
        ''' </summary>
        Public Delegate Sub UpdateFocusedFieldHandler(sender As Object, e As EventArgs)

        ''' <summary>
        ''' Raised by OnAccept before the presenter's accept handler runs, so subscribers can act on
        ''' the focused field first.
        ''' </summary>
        Public Event UpdateFocusedField As UpdateFocusedFieldHandler

        ''' <summary>
        ''' Nothing for a plain selection. When set, Usage becomes Report, the printer area is shown
        ''' and InitializePartView builds the printer page. Its Name keys the stored printer record,
        ''' and its ReportType decides whether the following-page and last-page printer fields are
        ''' visible.
        ''' </summary>
        Private ReadOnly _reportPart As ReportPart
        ''' <summary>
        ''' Re-entrancy guard for InitUserSettings; nested calls made while the list is being
        ''' rebuilt return at once.
        ''' </summary>
        Dim _isSettingsInitializing As Boolean
        ''' <summary>
        ''' Set by any property change of any data field and cleared after a save or after a named
        ''' setting is applied. Together with a non-empty EditedUserSetting it enables
        ''' CanSaveUserSetting.
        ''' </summary>
        Dim _canSaveSettings As Boolean

        ''' <summary>
        ''' Equals the Index of the standard-bin entry that GetPaperSources always puts first, so
        ''' this default selects that entry. It is also the fallback when a bin name cannot be
        ''' resolved.
        ''' </summary>
        Const DefaultPaperBin As String = "0"

        ''' <summary>
        ''' Name and key of the generated printer page. InitializePartView skips metadata pages with
        ''' this name, AddPrinterPage replaces them, and InitUserSettings does not count them as
        ''' selection pages.
        ''' </summary>
        Const PrinterPageName As String = "TabPrinter"
        ''' <summary>
        ''' Placeholder value meaning the system default printer. GetRealPrinterName turns it into
        ''' the default installed printer, and SetFieldPaperSources leaves the bin lists unchanged
        ''' for it.
        ''' </summary>
        Const StandardPrinterKey As String = "<Standarddrucker>"
        ''' <summary>
        ''' KeyValue of the email entry that GetPrinters inserts only into the first printer's list.
        ''' </summary>
        Const EmailPrinterKey As String = "<Sage 100 E-Mail>"
        ''' <summary>
        ''' Used as the email entry's Index, which is the value the printer field takes. It also
        ''' serves as a case-insensitive substring that drops matching installed printers from the
        ''' list, and OnDataFieldPropertyChanged compares the first printer's value with it to
        ''' detect email output.
        ''' </summary>
        Const EmailPrinterIndex As String = "PDF-XChange"

        'cached parameter names of a printer property set
        Const StandardPrinterName As String = "$StandardPrinter"
        ''' <summary>
        ''' Each bin pairs with a printer: bin 1 with StandardPrinterName, bins 2 and 3 with their
        ''' own printer names. These names double as field names on the printer page, so parameters
        ''' map onto the fields by name.
        ''' </summary>
        Const PaperBin1Name As String = "$PaperBin1"
        Const PaperBin2PrinterName As String = "$PaperBin2Printer"
        Const PaperBin2Name As String = "$PaperBin2"
        Const PaperBin3PrinterName As String = "$PaperBin3Printer"
        Const PaperBin3Name As String = "$PaperBin3"
        ''' <summary>
        ''' Copies field accepts 1 to Short.MaxValue (32767); choosing the email printer resets it
        ''' to 1.
        ''' </summary>
        Const CopiesName As String = "$Copies"
        Const LeftMarginName As String = "$LeftMargin"
        Const RightMarginName As String = "$RightMargin"
        Const TopMarginName As String = "$TopMargin"
        Const BottomMarginName As String = "$BottomMargin"

        ''' <summary>
        ''' Filled on the first GetPrinters call and reused for the life of the instance. It holds
        ''' only installed printers; the standard and email entries are added on each call.
        ''' </summary>
        Private _printersCache As DataTypeIndexedInfos
        ''' <summary>
        ''' Keyed by printer name (the default printer's name when an empty name was passed).
        ''' Entries are never dropped, so each printer's trays are read only once per instance.
        ''' </summary>
        Private _paperSourcesCache As Dictionary(Of String, DataTypeIndexedInfos)
        ''' <summary>
        ''' One-shot timer that closes the failures popup; Nothing while no close is pending.
        ''' </summary>
        Private _failurePopupTimer As System.Windows.Threading.DispatcherTimer


#Region "Eigenschaften UserSettings"


        Private _isUserSettingsSaveVisible As Boolean = True
        Private _DoNotSaveInputValues As Boolean
        Private _userSettingEnabled As Boolean
        Private _userSettings As ObservableCollection(Of String)
        Private _currentUserSetting As String
        Private _editedUserSetting As String

        ''' <summary>
        ''' The base class gets only the presenter. Pages exists before InitializePartView adds to
        ''' it, the failures popup model exists before any error path uses it, and commands are
        ''' created last.
        ''' </summary>
        Sub New(presenter As SelectionPartControl, reportPart As ReportPart)
            MyBase.New(presenter, Nothing, Nothing, Nothing)
            Pages = New ObservableCollection(Of SelectionPartPageViewModel)
            _reportPart = reportPart
            FailuresPopupVm = New FailuresPopupViewModel
            InitCommands()
        End Sub

        ''' <summary>
        ''' Report exactly when a report part was given to the constructor, otherwise Unspecific;
        ''' IsUsageUnspecific and IsUsageReport derive from it.
        ''' </summary>
        Public ReadOnly Property Usage As SelectionUsage
            Get
                If _reportPart IsNot Nothing Then
                    Return SelectionUsage.Report
                Else
                    Return SelectionUsage.Unspecific
                End If
            End Get
        End Property

        Public ReadOnly Property IsUsageUnspecific As Boolean
            Get
                Return Usage = SelectionUsage.Unspecific
            End Get
        End Property

        Public ReadOnly Property IsUsageReport As Boolean
            Get
                Return Usage = SelectionUsage.Report
            End Get
        End Property


        ''' <summary>
        ''' Derived only from _reportPart. Assigning a value just raises the change notification
        ''' again so bindings re-read the derived value.
        ''' </summary>
        Public Property PrinterVisibility As System.Windows.Visibility
            Get
                If _reportPart Is Nothing Then
                    Return System.Windows.Visibility.Collapsed
                Else
                    Return System.Windows.Visibility.Visible
                End If
            End Get
            Set
                OnPropertyChanged("PrinterVisibility")
            End Set
        End Property

        ''' <summary>
        ''' Always the inverse of PrinterVisibility, computed from the same _reportPart check.
        ''' </summary>
        Public Property NoPrinterVisibility As System.Windows.Visibility
            Get
                If _reportPart Is Nothing Then
                    Return System.Windows.Visibility.Visible
                Else
                    Return System.Windows.Visibility.Collapsed
                End If
            End Get
            Set
                OnPropertyChanged("NoPrinterVisibility")
            End Set
        End Property

        ''' <summary>
        ''' Goes through SetValue, which stores the value and raises the change notification under
        ''' the given name.
        ''' </summary>
        Public Property IsUserSettingsSaveVisible As Boolean
            Get
                Return _isUserSettingsSaveVisible
            End Get
            Set
                Me.SetValue(_isUserSettingsSaveVisible, Value, "IsUserSettingsSaveVisible")
            End Set
        End Property

        Public Property DoNotSaveInputValues As Boolean
            Get
                Return _DoNotSaveInputValues
            End Get
            Set
                _DoNotSaveInputValues = Value
            End Set
        End Property


        'Gibt, zugewiesen, ob Einstellungen gespeichert werden können.

        Public Property UserSettingEnabled As Boolean
            Get
                Return _userSettingEnabled
            End Get
            Set(ByVal Value As Boolean)
                _userSettingEnabled = Value
                OnPropertyChanged("UserSettingEnabled")
            End Set
        End Property


        Public ReadOnly Property UserSettingToolTip As String
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Names of the named filters shown for choice. SortUserSettings replaces the whole
        ''' collection, so bindings get a new instance after every sort.
        ''' </summary>
        Public Property UserSettings As ObservableCollection(Of String)
            Get
                Return _userSettings
            End Get
            Set(ByVal Value As ObservableCollection(Of String))
                _userSettings = Value
                OnPropertyChanged("UserSettings")
            End Set
        End Property

        ''' <summary>
        ''' Assigning a name first applies that setting's stored filters to the fields
        ''' (OnCurrentUserSettingChanged), then notifies; Nothing or empty applies nothing.
        ''' </summary>
        Public Property CurrentUserSetting As String
            Get
                Return _currentUserSetting
            End Get
            Set(ByVal Value As String)
                _currentUserSetting = Value
                OnCurrentUserSettingChanged()
                OnPropertyChanged("CurrentUserSetting")
            End Set
        End Property

        ''' <summary>
        ''' Name used by save and delete. Setting it to Nothing or empty rebuilds the settings list
        ''' through InitUserSettings before notifying.
        ''' </summary>
        Public Property EditedUserSetting As String
            Get
                Return _editedUserSetting
            End Get
            Set(ByVal value As String)
                _editedUserSetting = value
                OnEditedUserSettingChanged()
                OnPropertyChanged("EditedUserSetting")
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Does nothing without a presenter or metadata. Otherwise builds the page view models,
        ''' appends the printer page for reports, then resets the data fields and loads
        ''' previousSelectedData into them before raising the data-created event.
        ''' </summary>
        Public Sub InitializePartView(previousSelectedData As NamedParameters)

            If (Me.Presenter Is Nothing) OrElse (Me.Presenter.Metadata Is Nothing) Then
                Return
            End If

            Dim selPart As SelectionPart = DirectCast(Me.Presenter.Metadata, SelectionPart)

            If (selPart IsNot Nothing) AndAlso (selPart.Pages IsNot Nothing) Then

                Dim tabOrder = 0
                ' Pages are built in ascending Position order. A stored printer page is skipped
                ' because a fresh one is generated below.
                For Each page As DataPartPage In selPart.Pages.OrderBy(Function(f) f.Position)
                    If page.Name.Equals(PrinterPageName) Then Continue For
                    Dim pagevm = New SelectionPartPageViewModel(Me, page)
                    pagevm.InitializePageView(Me.Presenter.Host, selPart, tabOrder, True)
                    Me.Pages.Add(pagevm)
                Next

                ' Order matters: CreatePrinterPage first puts the printer fields into the
                ' metadata, so PreparePrinterPageData can attach paper-source lists to them. It
                ' also writes the stored printer values into previousSelectedData before
                ' SetFromParameters loads them.
                If _reportPart IsNot Nothing Then
                    CreatePrinterPage(selPart, tabOrder)
                    PreparePrinterPageData(selPart, previousSelectedData)
                End If

                'to populate DataFieldViewModel we need to initiate with Metadata
                Me.DataFields.ResetData()
                ' When a stored report printer record exists, its values have already overwritten
                ' the printer parameters here, so they win over the previous selection.
                Me.DataFields.SetFromParameters(previousSelectedData)
                Me.RaiseDataCreate(Me, New EventArgs())
            End If
        End Sub

        ''' <summary>
        ''' Marks the first data field of the first page's field item with TabOrder 0 for initial
        ''' focus; DoneFirstFocus is reset so the focus is applied again.
        ''' </summary>
        Public Sub SetFirstFocus()
            Dim page = Pages.First()
            Dim selPartFirstField = page.FieldItems.First(Function(f) f.TabOrder = 0)
            If selPartFirstField IsNot Nothing Then
                selPartFirstField.MyDataFields.First.HasFirstFocus = True
                selPartFirstField.MyDataFields.First.DoneFirstFocus = False
            End If
        End Sub

        ''' <summary>
        ''' Updates a parameter or adds it if missing. parameterType is used only when the parameter
        ''' is created; an existing parameter keeps its own data type and only gets the new value.
        ''' </summary>
        Private Shared Sub SetParameterValue(parameters As NamedParameters, parameterName As String, parameterValue As String, Optional parameterType As DataTypeSimple = DataTypeSimple.String)
            Dim namedParameter = GetParameter(parameters, parameterName)
            If namedParameter Is Nothing Then
                namedParameter = New NamedParameter With {.Name = parameterName, .DataType = parameterType}
                parameters.Add(namedParameter)
            End If
            namedParameter.Value = parameterValue
        End Sub

        ''' <summary>
        ''' Lookup by name through TryGetItem; callers treat Nothing as "parameter absent".
        ''' </summary>
        Private Shared Function GetParameter(parameters As NamedParameters, parameterName As String) As NamedParameter
            Return parameters.TryGetItem(parameterName)
        End Function

        ''' <summary>
        ''' Makes the printer parameters consistent before they are loaded into the fields. With a
        ''' stored record, empty printers and bins are filled in, bin names become raw source
        ''' numbers, and everything is written into parameters. Without one, the incoming parameters
        ''' are cleaned up instead. In both cases the bin fields then get the source list of their
        ''' printer.
        ''' </summary>
        Private Sub PreparePrinterPageData(selPart As SelectionPart, parameters As NamedParameters)
            Try
                Dim rtcore As IRealTimeDataCore
                Dim report As ReportPrinter = Nothing

                rtcore = CoreFactory.GetCore()
                ' If the core is not initialized, report stays Nothing and the method takes the
                ' no-record branch.
                If rtcore.IsInitialized Then

                    'load report printer
                    Try
                        ' The record is looked up per application, mandant, report name, current
                        ' user and machine. A load failure is logged as a warning and handled like
                        ' a missing record.
                        report = rtcore.LoadReportPrinter(Presenter.Host.AppInfo, Presenter.Host.AppInfo.MandantId, _reportPart.Name, Presenter.Host.AppInfo.CurrentUser, Environment.MachineName)
                    Catch ex As Exception
                        TraceLog.Logger.Warning(ex.Message)
                    End Try

                End If

                ' No stored record: each printer/bin pair in the incoming parameters is checked
                ' separately.
                If report Is Nothing Then
                    ' verify parameter table
                    VerifyPrinterParameters(parameters, StandardPrinterName, PaperBin1Name)
                    VerifyPrinterParameters(parameters, PaperBin2PrinterName, PaperBin2Name)
                    VerifyPrinterParameters(parameters, PaperBin3PrinterName, PaperBin3Name)
                Else

                    ' Blank bins become "0", the standard bin.
                    If String.IsNullOrWhiteSpace(report.Papierschacht1) Then report.Papierschacht1 = DefaultPaperBin
                    If String.IsNullOrWhiteSpace(report.Papierschacht2) Then report.Papierschacht2 = DefaultPaperBin
                    If String.IsNullOrWhiteSpace(report.Papierschacht3) Then report.Papierschacht3 = DefaultPaperBin

                    ' No first printer means the default printer; bin 1 is forced back to the
                    ' standard bin, since a tray picked for another printer would not apply.
                    If String.IsNullOrWhiteSpace(report.Drucker) Then
                        report.Drucker = StandardPrinterKey
                        report.Papierschacht1 = DefaultPaperBin
                    End If

                    ' Printer 2 inherits printer 1 with its bin, and printer 3 inherits printer 2.
                    ' Example: Drucker "P1", Papierschacht1 "Tray A", others empty gives Drucker2
                    ' = Drucker3 = "P1" and both later bins "Tray A".
                    If Not String.IsNullOrWhiteSpace(report.Drucker) And String.IsNullOrWhiteSpace(report.Drucker2) Then
                        report.Drucker2 = report.Drucker
                        report.Papierschacht2 = report.Papierschacht1
                    End If

                    If Not String.IsNullOrWhiteSpace(report.Drucker2) And String.IsNullOrWhiteSpace(report.Drucker3) Then
                        report.Drucker3 = report.Drucker2
                        report.Papierschacht3 = report.Papierschacht2
                    End If

                    ' Any bin other than "0" is treated as a source name and replaced by that
                    ' source's raw kind number for its printer. A value matching no source name of
                    ' that printer becomes "0".
                    If report.Papierschacht1 <> DefaultPaperBin Then
                        report.Papierschacht1 = GetPaperSourceRawString(report.Drucker, report.Papierschacht1)
                    End If

                    If report.Papierschacht2 <> DefaultPaperBin Then
                        report.Papierschacht2 = GetPaperSourceRawString(report.Drucker2, report.Papierschacht2)
                    End If

                    If report.Papierschacht3 <> DefaultPaperBin Then
                        report.Papierschacht3 = GetPaperSourceRawString(report.Drucker3, report.Papierschacht3)
                    End If

                    ' These overwrite whatever the previous selection held for the printer fields.
                    SetParameterValue(parameters, StandardPrinterName, report.Drucker)
                    SetParameterValue(parameters, PaperBin2PrinterName, report.Drucker2)
                    SetParameterValue(parameters, PaperBin3PrinterName, report.Drucker3)

                    ' The Integer type only applies when a bin parameter is created here.
                    SetParameterValue(parameters, PaperBin1Name, report.Papierschacht1, DataTypeSimple.Integer)
                    SetParameterValue(parameters, PaperBin2Name, report.Papierschacht2, DataTypeSimple.Integer)
                    SetParameterValue(parameters, PaperBin3Name, report.Papierschacht3, DataTypeSimple.Integer)

                    SetParameterValue(parameters, CopiesName, report.Kopien.ToString(), DataTypeSimple.Integer)
                    ' Margins are written as decimal text; the Decimal type again only applies to
                    ' newly created parameters.
                    SetParameterValue(parameters, TopMarginName, Utilities.Conversion.ToString(report.RandOben, False), DataTypeSimple.Decimal)
                    SetParameterValue(parameters, BottomMarginName, Utilities.Conversion.ToString(report.RandUnten, False), DataTypeSimple.Decimal)
                    SetParameterValue(parameters, LeftMarginName, Utilities.Conversion.ToString(report.RandLinks, False), DataTypeSimple.Decimal)
                    SetParameterValue(parameters, RightMarginName, Utilities.Conversion.ToString(report.RandRechts, False), DataTypeSimple.Decimal)
                End If

                ' Runs after the values are settled, so each bin field lists the trays of the
                ' printer actually selected.
                SetFieldPaperSources(selPart, PaperBin1Name, parameters, StandardPrinterName)
                SetFieldPaperSources(selPart, PaperBin2Name, parameters, PaperBin2PrinterName)
                SetFieldPaperSources(selPart, PaperBin3Name, parameters, PaperBin3PrinterName)

            Catch ex As Exception
                ' Any failure is only logged; the printer page keeps its default lists and values.
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Replaces a bin field's choices in the metadata with the trays of the printer named in
        ''' parameters. It does nothing when that printer parameter is missing, blank or the
        ''' default-printer placeholder, or when the bin field does not exist.
        ''' </summary>
        Private Sub SetFieldPaperSources(selPart As SelectionPart, paperBinFieldName As String, parameters As NamedParameters, printerParameterName As String)
            If (selPart Is Nothing) OrElse (selPart.Fields Is Nothing) Then Return
            Dim printerParam = GetParameter(parameters, printerParameterName)
            If printerParam Is Nothing OrElse String.IsNullOrWhiteSpace(printerParam.Value) OrElse String.Equals(printerParam.Value, StandardPrinterKey) Then
                Return
            End If

            Dim printerPaperBinField As SelectionPartField = selPart.Fields.TryGetItem(paperBinFieldName)
            If printerPaperBinField Is Nothing Then Return
            printerPaperBinField.DataTypeIndexedInfos = GetPaperSources(printerParam.Value)
        End Sub

        ''' <summary>
        ''' Checks one printer/bin pair in parameters. A blank printer is removed, and with no
        ''' printer its bin is removed too. A blank bin is removed. If the printer remains, a
        ''' missing bin becomes "0" and a non-numeric bin is turned from a source name into its raw
        ''' number. Example: printer "P1" with bin "" gives bin "0". Printer "" with bin "3" removes
        ''' both.
        ''' </summary>
        Private Sub VerifyPrinterParameters(parameters As NamedParameters,
                              printerParameterName As String, paperBinParameterName As String)

            Dim printerParameter = GetParameter(parameters, printerParameterName)
            Dim paperBinParameter = GetParameter(parameters, paperBinParameterName)

            ' A blank printer counts as absent for the rest of the checks.
            If printerParameter IsNot Nothing AndAlso String.IsNullOrWhiteSpace(printerParameter.Value) Then
                parameters.Remove(printerParameter)
                printerParameter = Nothing

            End If

            ' A bin without its printer cannot be resolved, so it is dropped.
            If printerParameter Is Nothing AndAlso paperBinParameter IsNot Nothing Then
                parameters.Remove(paperBinParameter)
                paperBinParameter = Nothing
            End If

            If paperBinParameter IsNot Nothing AndAlso String.IsNullOrWhiteSpace(paperBinParameter.Value) Then
                parameters.Remove(paperBinParameter)
                paperBinParameter = Nothing
            End If

            ' From here on the printer is present and non-blank, so its bin can be given a value.
            If printerParameter IsNot Nothing Then
                If paperBinParameter Is Nothing Then
                    paperBinParameter = New NamedParameter With {.Name = paperBinParameterName, .Value = DefaultPaperBin, .DataType = DataTypeSimple.Integer}
                    parameters.Add(paperBinParameter)
                Else
                    If String.IsNullOrEmpty(paperBinParameter.Value) Then
                        paperBinParameter.Value = DefaultPaperBin
                    End If
                    Dim intValue As Integer
                    ' Numeric bins are kept as they are; only names are looked up against this
                    ' printer's sources.
                    If Not Integer.TryParse(paperBinParameter.Value, intValue) Then
                        paperBinParameter.Value = GetPaperSourceRawString(printerParameter.Value, paperBinParameter.Value)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Generates the printer page and its eleven fields in the metadata, then builds the page
        ''' view model. Field Position values 1 to 11 fix the order on the page. tabOrder is passed
        ''' by reference into the page initialization.
        ''' </summary>
        Private Sub CreatePrinterPage(selPart As SelectionPart, ByRef tabOrder As Integer)
            Try
                Dim page As DataPartPage = New DataPartPage
                With page
                    .KeyValue = PrinterPageName
                    .Name = PrinterPageName
                    .Title = My.Resources.Resources.TabPrinterTitle
                    ' Position is one past the current page count, so the printer page sorts after
                    ' the existing pages.
                    .Position = selPart.Pages.Count + 1
                End With

                ' Added before the fields so that any stored printer page and its fields are
                ' removed first and the new fields are not deleted again.
                AddPrinterPage(selPart, page)

                Dim standardPrinterField As SelectionPartField = New SelectionPartField
                With standardPrinterField
                    .KeyValue = StandardPrinterName
                    .Name = StandardPrinterName
                    ' Form reports label this printer as the first-page printer; other reports
                    ' label it as the standard printer.
                    .Title = If(_reportPart.ReportType = ReportPartType.ReportForm, My.Resources.Resources.FirstPagePrinterTitle, My.Resources.Resources.StandardPrinterTitle)
                    .DataType = DataTypeDataRecord.Char60
                    ' Only the first printer's list includes the email entry; the other two
                    ' printer fields use GetPrinters(False).
                    .DataTypeIndexedInfos = GetPrinters(True)
                    .DefaultValue = StandardPrinterKey
                    .Position = 1
                    .IsMandatory = True
                End With
                AddPrinterField(selPart, page, standardPrinterField)

                Dim paperBin1Field As SelectionPartField = New SelectionPartField
                With paperBin1Field
                    .KeyValue = PaperBin1Name
                    .Name = PaperBin1Name
                    .Title = My.Resources.Resources.PaperBinTitle
                    .DataType = DataTypeDataRecord.Char20
                    ' Bins start with the default printer's trays; PreparePrinterPageData swaps in
                    ' the trays of the stored printer when it is not the default.
                    .DataTypeIndexedInfos = GetPaperSources(StandardPrinterKey)
                    .DefaultValue = DefaultPaperBin
                    .Position = 2
                    .IsMandatory = True
                End With
                AddPrinterField(selPart, page, paperBin1Field)

                ' The following-page and last-page printers and their bins are shown and mandatory
                ' only for form reports; for other reports they stay collapsed and optional.
                Dim visibility As Enumerations.Visibility = Enumerations.Visibility.Collapsed
                Dim isMandatory As Boolean
                If _reportPart.ReportType = ReportPartType.ReportForm Then
                    visibility = Enumerations.Visibility.Visible
                    isMandatory = True
                End If

                Dim paperBin2PrinterField As SelectionPartField = New SelectionPartField
                With paperBin2PrinterField
                    .KeyValue = PaperBin2PrinterName
                    .Name = PaperBin2PrinterName
                    .Title = My.Resources.Resources.FollowingPagesPrinterTitle
                    .DataType = DataTypeDataRecord.Char60
                    ' Without the email entry, the following pages cannot be sent to a different
                    ' output than the first page by choosing email here.
                    .DataTypeIndexedInfos = GetPrinters(False)
                    .DefaultValue = StandardPrinterKey
                    .Position = 3
                    .Visibility = visibility
                    .IsMandatory = isMandatory
                End With
                AddPrinterField(selPart, page, paperBin2PrinterField)

                Dim paperBin2Field As SelectionPartField = New SelectionPartField
                With paperBin2Field
                    .KeyValue = PaperBin2Name
                    .Name = PaperBin2Name
                    .Title = My.Resources.Resources.PaperBinTitle
                    .DataType = DataTypeDataRecord.Char20
                    .DataTypeIndexedInfos = GetPaperSources(StandardPrinterKey)
                    .DefaultValue = DefaultPaperBin
                    .Position = 4
                    .Visibility = visibility
                    .IsMandatory = isMandatory
                End With
                AddPrinterField(selPart, page, paperBin2Field)

                Dim paperBin3PrinterField As SelectionPartField = New SelectionPartField
                With paperBin3PrinterField
                    .KeyValue = PaperBin3PrinterName
                    .Name = PaperBin3PrinterName
                    .Title = My.Resources.Resources.LastPagePrinterTitle
                    .DataType = DataTypeDataRecord.Char60
                    .DataTypeIndexedInfos = GetPrinters(False)
                    .DefaultValue = StandardPrinterKey
                    .Position = 5
                    .Visibility = visibility
                    .IsMandatory = isMandatory
                End With
                AddPrinterField(selPart, page, paperBin3PrinterField)

                Dim paperBin3Field As SelectionPartField = New SelectionPartField
                With paperBin3Field
                    .KeyValue = PaperBin3Name
                    .Name = PaperBin3Name
                    .Title = My.Resources.Resources.PaperBinTitle
                    .DataType = DataTypeDataRecord.Char20
                    .DataTypeIndexedInfos = GetPaperSources(StandardPrinterKey)
                    .DefaultValue = DefaultPaperBin
                    .Position = 6
                    .Visibility = visibility
                    .IsMandatory = isMandatory
                End With
                AddPrinterField(selPart, page, paperBin3Field)

                Dim copiesField As SelectionPartField = New SelectionPartField
                With copiesField
                    .KeyValue = CopiesName
                    .Name = CopiesName
                    .Title = My.Resources.Resources.CopiesTitle
                    .DataType = DataTypeDataRecord.Int16
                    .DataTypeIndexedInfos = New DataTypeIndexedInfos()
                    ' Default and minimum are both 1; the maximum is Short.MaxValue written with
                    ' invariant culture, "32767", which matches the Int16 data type.
                    .DefaultValue = "1"
                    .MinValue = "1"
                    .MaxValue = Short.MaxValue.ToString(CultureInfo.InvariantCulture)
                    .Position = 7
                    .IsMandatory = True
                End With
                AddPrinterField(selPart, page, copiesField)

                Dim topMarginField As SelectionPartField = New SelectionPartField
                With topMarginField
                    .KeyValue = TopMarginName
                    .Name = TopMarginName
                    .Title = My.Resources.Resources.TopMarginTitle
                    .DataType = DataTypeDataRecord.Number10
                    .DecimalPlaces = 2
                    .DataTypeIndexedInfos = New DataTypeIndexedInfos()
                    ' Decimal(1016, 0, 0, False, 3) is 1016 scaled by 10^3, so the default top
                    ' margin text is "1.016".
                    .DefaultValue = New Decimal(1016, 0, 0, False, 3).ToString(CultureInfo.InvariantCulture)
                    .MinValue = "0.00"
                    .MaxValue = Decimal.MaxValue.ToString(CultureInfo.InvariantCulture)
                    .Position = 8
                    .IsMandatory = True
                End With
                AddPrinterField(selPart, page, topMarginField)

                Dim bottomMarginField As SelectionPartField = New SelectionPartField
                With bottomMarginField
                    .KeyValue = BottomMarginName
                    .Name = BottomMarginName
                    .Title = My.Resources.Resources.BottomMarginTitle
                    .DataType = DataTypeDataRecord.Number10
                    .DecimalPlaces = 2
                    .DataTypeIndexedInfos = New DataTypeIndexedInfos()
                    ' Same construction with 889 at scale 3, so the bottom margin default is
                    ' "0.889"; left and right margins use 1.016 like the top.
                    .DefaultValue = New Decimal(889, 0, 0, False, 3).ToString(CultureInfo.InvariantCulture)
                    .MinValue = "0.00"
                    .MaxValue = Decimal.MaxValue.ToString(CultureInfo.InvariantCulture)
                    .Position = 9
                    .IsMandatory = True
                End With
                AddPrinterField(selPart, page, bottomMarginField)

                Dim leftMarginField As SelectionPartField = New SelectionPartField
                With leftMarginField
                    .KeyValue = LeftMarginName
                    .Name = LeftMarginName
                    .Title = My.Resources.Resources.LeftMarginTitle
                    .DataType = DataTypeDataRecord.Number10
                    .DecimalPlaces = 2
                    .DataTypeIndexedInfos = New DataTypeIndexedInfos()
                    .DefaultValue = New Decimal(1016, 0, 0, False, 3).ToString(CultureInfo.InvariantCulture)
                    .MinValue = "0.00"
                    .MaxValue = Decimal.MaxValue.ToString(CultureInfo.InvariantCulture)
                    .Position = 10
                    .IsMandatory = True
                End With
                AddPrinterField(selPart, page, leftMarginField)

                Dim rightMarginField As SelectionPartField = New SelectionPartField
                With rightMarginField
                    .KeyValue = RightMarginName
                    .Name = RightMarginName
                    .Title = My.Resources.Resources.RightMarginTitle
                    .DataType = DataTypeDataRecord.Number10
                    .DecimalPlaces = 2
                    .DataTypeIndexedInfos = New DataTypeIndexedInfos()
                    .DefaultValue = New Decimal(1016, 0, 0, False, 3).ToString(CultureInfo.InvariantCulture)
                    .MinValue = "0.00"
                    .MaxValue = Decimal.MaxValue.ToString(CultureInfo.InvariantCulture)
                    .Position = 11
                    .IsMandatory = True
                End With
                AddPrinterField(selPart, page, rightMarginField)

                ' The page view model is built only after all fields are in the metadata, so it
                ' can find them by page name.
                Dim printerPage As SelectionPartPageViewModel = New SelectionPartPageViewModel(Me, page)
                printerPage.InitializePageView(Presenter.Host, selPart, tabOrder, False)
                Pages.Add(printerPage)

            Catch ex As Exception
                ' On failure the metadata may keep the page and the fields added so far, but no
                ' printer page view model is added.
                TraceLog.Logger.Error(String.Format(CultureInfo.InvariantCulture, "SelectionPartViewModel.CreatePrinterPage: {0}{1}{2}", ex.Message, Environment.NewLine, ex.StackTrace))
            End Try
        End Sub

        ''' <summary>
        ''' Removes all fields belonging to a page of this name and every page with the name, then
        ''' adds the new page. Loops run backwards so RemoveAt does not skip the element after a
        ''' removed one.
        ''' </summary>
        Private Shared Sub AddPrinterPage(selPart As SelectionPart, page As DataPartPage)
            For index = selPart.Fields.Count - 1 To 0 Step -1
                If selPart.Fields(index).PageName = page.Name Then
                    selPart.Fields.RemoveAt(index)
                End If
            Next

            For index = selPart.Pages.Count - 1 To 0 Step -1
                If selPart.Pages(index).Name = page.Name Then
                    selPart.Pages.RemoveAt(index)
                End If
            Next

            selPart.Pages.Add(page)
        End Sub

        ''' <summary>
        ''' Removes every field with the same name on any page before adding, so repeated
        ''' initialization never duplicates a printer field, and assigns the field to the page.
        ''' </summary>
        Private Shared Sub AddPrinterField(selPart As SelectionPart, page As DataPartPage, field As SelectionPartField)
            For index = selPart.Fields.Count - 1 To 0 Step -1
                If selPart.Fields(index).Name = field.Name Then
                    selPart.Fields.RemoveAt(index)
                End If
            Next

            field.PageName = page.Name
            selPart.Fields.Add(field)
        End Sub

        ''' <summary>
        ''' Returns a new list on each call, ordered as: standard placeholder, then the email entry
        ''' if requested, then installed printers sorted by name. Printers whose name contains
        ''' EmailPrinterIndex are left out. The default printer's display text gets a " (Standard)"
        ''' suffix, decided when the cache is first filled.
        ''' </summary>
        Private Function GetPrinters(addEmailPrinter As Boolean) As DataTypeIndexedInfos
            Dim settings As New PrinterSettings
            Dim oldName As String = settings.PrinterName

            Dim dataTypeIndexedInfos As New DataTypeIndexedInfos()

            If _printersCache Is Nothing Then
                Dim printers As PrinterSettings.StringCollection = PrinterSettings.InstalledPrinters()
                ' SortedList orders the installed printer names by key before they are turned into
                ' entries.
                Dim newList As New SortedList()
                If printers IsNot Nothing Then
                    For Each printer As String In printers
                        newList.Add(printer, printer)
                    Next

                    For Each entry As DictionaryEntry In newList
                        ' Installed printers matching the email index string are skipped, so that
                        ' output is offered only through the dedicated email entry.
                        If entry.Key.ToString.ToUpper(CultureInfo.InvariantCulture).Contains(EmailPrinterIndex.ToUpper(CultureInfo.InvariantCulture)) Then
                            Continue For
                        End If

                        Dim dtIndexedInfo As New DataTypeIndexedInfo() With {
                                .KeyValue = entry.Key.ToString(),
                                .Value = entry.Key.ToString(),
                                .Index = entry.Key.ToString()
                            }

                        ' Pointing the local PrinterSettings at each printer is how
                        ' IsDefaultPrinter is checked for that name.
                        settings.PrinterName = entry.Key.ToString()
                        If settings.IsDefaultPrinter Then
                            dtIndexedInfo.Value &= " (Standard)"
                        End If

                        dataTypeIndexedInfos.Add(dtIndexedInfo)
                    Next entry

                End If

                ' The cache gets its own copy, so the inserts below never reach the cached list.
                _printersCache = New DataTypeIndexedInfos()
                _printersCache.AddRange(dataTypeIndexedInfos)
            Else
                dataTypeIndexedInfos.AddRange(_printersCache)
            End If

            If addEmailPrinter Then
                Dim emailEntry As New DataTypeIndexedInfo() With {.KeyValue = EmailPrinterKey, .Value = My.Resources.Resources.EmailPrinterValue, .Index = EmailPrinterIndex}
                ' Inserted at index 0 first, so the standard entry inserted next ends up above it.
                dataTypeIndexedInfos.Insert(0, emailEntry)
            End If

            Dim standardEntry As New DataTypeIndexedInfo() With {.KeyValue = StandardPrinterKey, .Value = My.Resources.Resources.StandardPrinterValue, .Index = StandardPrinterKey}
            dataTypeIndexedInfos.Insert(0, standardEntry)

            settings.PrinterName = oldName

            Return dataTypeIndexedInfos
        End Function


        ''' <summary>
        ''' Turns a tray name into its raw kind number for the given printer, or "0" when nothing
        ''' matches. Example: printer "P1" has a tray named "Tray A" with raw kind 257, so "tray a "
        ''' gives "257".
        ''' </summary>
        Private Function GetPaperSourceRawString(printerName As String, paperSourceName As String) As String

            Dim source As DataTypeIndexedInfo = GetPaperSource(printerName, paperSourceName)
            If source Is Nothing Then Return DefaultPaperBin

            Return source.Index
        End Function

        ''' <summary>
        ''' Finds the paper source whose display name equals paperSourceName, ignoring case and
        ''' surrounding spaces; entries with an empty name are skipped. Returns Nothing for an empty
        ''' search name or when nothing matches.
        ''' </summary>
        Private Function GetPaperSource(printerName As String, paperSourceName As String) As DataTypeIndexedInfo

            Dim searchName As String = paperSourceName

            If String.IsNullOrEmpty(searchName) Then Return Nothing

            Dim paperSources As DataTypeIndexedInfos = GetPaperSources(printerName)
            ' Returns the first match in list order; the standard-bin entry comes first and can
            ' match too.
            For Each result As DataTypeIndexedInfo In paperSources.Where(Function(source) Not (String.IsNullOrEmpty(source.Value)) AndAlso String.Equals(searchName.Trim(), source.Value.Trim(), StringComparison.InvariantCultureIgnoreCase))
                Return result
            Next

            Return Nothing

        End Function

        ''' <summary>
        ''' Builds a printer's bin list: first the standard bin with Index "0", then the printer's
        ''' trays sorted by name, each with KeyValue and Index set to its raw kind. Example: trays
        ''' "Upper" (raw 257) and "Auto" (raw 7) give "0", "7", "257". The result is cached under
        ''' the printer name.
        ''' </summary>
        Private Function GetPaperSources(printerName As String) As DataTypeIndexedInfos
            If _paperSourcesCache Is Nothing Then
                _paperSourcesCache = New Dictionary(Of String, DataTypeIndexedInfos)()
            End If
            If _paperSourcesCache.ContainsKey(printerName) Then
                Return _paperSourcesCache(printerName)
            End If

            Dim settings As New PrinterSettings
            Dim oldName As String = settings.PrinterName

            ' An empty name falls back to the default printer, and the list is cached under that
            ' printer's name, not under the empty name.
            If String.IsNullOrEmpty(printerName) Then printerName = oldName
            ' Placeholders such as the standard key are resolved to a real installed printer
            ' before its trays are read.
            settings.PrinterName = GetRealPrinterName(printerName)

            Dim paperSources As New DataTypeIndexedInfos()
            Dim paperSource As New DataTypeIndexedInfo()
            With paperSource
                .KeyValue = "<Standardschacht>"
                .Value = My.Resources.Resources.StandardPaperSourceValue
                .Index = "0"
            End With

            paperSources.Add(paperSource)

            Dim printerSources As PrinterSettings.PaperSourceCollection = settings.PaperSources

            Dim newList As New SortedList()
            For Each source As PaperSource In printerSources
                ' Trays with the same name are kept only once, the first one found.
                If Not newList.ContainsKey(source.SourceName) Then
                    newList.Add(source.SourceName, source)
                End If
            Next

            For Each entry As DictionaryEntry In newList
                Dim ps As PaperSource = TryCast(entry.Value, PaperSource)
                If ps Is Nothing Then Continue For

                ' Sources with raw kind 0 are skipped; the standard entry already stands for bin
                ' "0".
                If ps.RawKind <> 0 Then
                    Dim dataTypeIndexedInfo As New DataTypeIndexedInfo() With {
                        .KeyValue = ps.RawKind.ToString(),
                        .Value = ps.SourceName,
                        .Index = ps.RawKind.ToString()
                        }
                    paperSources.Add(dataTypeIndexedInfo)
                End If
            Next entry

            settings.PrinterName = oldName
            _paperSourcesCache(printerName) = paperSources
            Return paperSources
        End Function

        ''' <summary>
        ''' Names not starting with "&lt;" are returned unchanged. Of the placeholders, only the
        ''' standard key is replaced, by the installed printer reported as default; any other
        ''' placeholder, such as the email key, comes back as it was.
        ''' </summary>
        Private Shared Function GetRealPrinterName(printerName As String) As String
            If String.IsNullOrEmpty(printerName) Then Return printerName
            If Not printerName.StartsWith("<", StringComparison.Ordinal) Then Return printerName

            Dim settings As New PrinterSettings
            Dim oldName As String = settings.PrinterName
            Dim result As String = printerName

            Dim printers As PrinterSettings.StringCollection = PrinterSettings.InstalledPrinters()
            If printers IsNot Nothing Then
                For Each printer As String In printers
                    settings.PrinterName = printer
                    ' If no installed printer is the default, the placeholder itself is returned.
                    If printerName.Equals(StandardPrinterKey) AndAlso settings.IsDefaultPrinter Then
                        result = settings.PrinterName
                    End If
                Next printer
            End If

            settings.PrinterName = oldName

            Return result
        End Function

        ''' <summary>
        ''' Applies a first-printer change to the rest of the printer page. Copies reset to 1, the
        ''' following-page and last-page printers take the new printer, and copies and all three
        ''' bins are disabled for email output and enabled otherwise. An empty name changes nothing.
        ''' </summary>
        Private Sub ChangeSecondaryPrinters(printerName As String, isEmailPrinter As Boolean)

            If String.IsNullOrEmpty(printerName) Then Return

            For Each page In Pages

                For Each fieldItem In page.FieldItems

                    For Each field As DataFieldViewModel In fieldItem.MyDataFields

                        Select Case field.Name
                            ' Copies is set back to 1 on every first-printer change, not only when
                            ' switching to email.
                            Case SelectionPartViewModel.CopiesName
                                field.Value = "1"
                                field.IsEnabled = Not isEmailPrinter

                            Case SelectionPartViewModel.PaperBin2PrinterName
                                field.Value = printerName
                                field.IsEnabled = Not isEmailPrinter

                            Case SelectionPartViewModel.PaperBin3PrinterName
                                field.Value = printerName
                                field.IsEnabled = Not isEmailPrinter

                            Case SelectionPartViewModel.PaperBin1Name
                                field.IsEnabled = Not isEmailPrinter

                            Case SelectionPartViewModel.PaperBin2Name
                                field.IsEnabled = Not isEmailPrinter

                            Case SelectionPartViewModel.PaperBin3Name
                                field.IsEnabled = Not isEmailPrinter

                        End Select

                    Next field
                Next fieldItem
            Next page

        End Sub

        ''' <summary>
        ''' Copies bin 1's value into bins 2 and 3, but only where those fields are not visible,
        ''' which is the case for non-form reports. There the hidden bins follow bin 1; on form
        ''' reports they keep their own choice.
        ''' </summary>
        Private Sub ChangeSecondaryPaperBins(value As String)

            For Each page In Pages

                For Each fieldItem In page.FieldItems

                    For Each field As DataFieldViewModel In fieldItem.MyDataFields

                        Select Case field.Name
                            Case SelectionPartViewModel.PaperBin2Name, SelectionPartViewModel.PaperBin3Name
                                If field.Visibility <> System.Windows.Visibility.Visible Then
                                    field.Value = value
                                End If
                        End Select

                    Next field
                Next fieldItem
            Next page
        End Sub

        ''' <summary>
        ''' Reloads the combobox of the named bin field with the trays of printerName and resets the
        ''' field to the standard bin "0". An empty field name does nothing.
        ''' </summary>
        Private Sub RefreshPaperSourceComboBox(printerName As String, paperSourceFieldName As String)

            If Not String.IsNullOrEmpty(paperSourceFieldName) Then

                Dim paperSources As DataTypeIndexedInfos = GetPaperSources(printerName)

                For Each page In Pages

                    For Each fieldItem In page.FieldItems

                        For Each field As DataFieldViewModel In fieldItem.MyDataFields

                            If field.Name.Equals(paperSourceFieldName) Then
                                Dim paperSourceCbx = TryCast(fieldItem.DataFieldControl, DataFieldCombobox)
                                If paperSourceCbx IsNot Nothing Then
                                    paperSourceCbx.ViewModel.Entries.Clear()

                                    For Each paperSource As DataTypeIndexedInfo In paperSources
                                        ' The entry text prefers the referenced value when the
                                        ' source has a Reference; the key is the source Index, the
                                        ' same value the field stores.
                                        Dim deb As New DataFieldComboBoxEntry() With
                                            {
                                                .IndexedValue = If(paperSource.Reference IsNot Nothing, paperSource.Reference.Value, paperSource.Value),
                                                .IndexedKey = paperSource.Index
                                            }
                                        ' Lower-invariant key kept next to the original for
                                        ' case-insensitive matching of typed input.
                                        deb.IndexedNormalizedKey = If(deb.IndexedKey IsNot Nothing, deb.IndexedKey.ToLowerInvariant(), Nothing)
                                        paperSourceCbx.ViewModel.Entries.Add(deb)
                                    Next paperSource

                                End If
                                ' Runs even if the control is not a combobox, so a printer change
                                ' always resets its bin to the standard bin.
                                field.Value = DefaultPaperBin
                            End If

                        Next field

                    Next fieldItem

                Next page
            End If
        End Sub


        ''' <summary>
        ''' Handles property changes of printer-page fields. Any property change of any field first
        ''' marks the settings as savable; only "Value" changes on combobox fields go further, and
        ''' their name picks which bin list to refresh.
        ''' </summary>
        Public Sub OnDataFieldPropertyChanged(sender As Object, e As PropertyChangedEventArgs)
            Try
                ' Set before the Value filter, so changes of other properties also enable saving
                ' the settings.
                _canSaveSettings = True

                If Not e.PropertyName.Equals("Value", StringComparison.OrdinalIgnoreCase) Then Return

                ' Only combobox fields drive the cascade; the printer and bin fields are expected
                ' to be comboboxes.
                Dim field As DataFieldComboboxViewModel = TryCast(sender, DataFieldComboboxViewModel)
                If field Is Nothing Then Return

                Dim paperBinName As String = Nothing
                Dim changePaperBin As Boolean = True
                Select Case field.Name
                    ' Example: the first printer changes to the email entry. Printers 2 and 3 take
                    ' the email value, copies becomes 1, the bins are disabled, and bin 1's list
                    ' is reloaded for the new value.
                    Case StandardPrinterName

                        paperBinName = PaperBin1Name
                        ChangeSecondaryPrinters(field.Value, EmailPrinterIndex.Equals(field.Value))

                    ' paperBinName stays Nothing here, so the refresh below returns at once; only
                    ' the hidden bins follow.
                    Case PaperBin1Name
                        ChangeSecondaryPaperBins(field.Value)

                    Case PaperBin2PrinterName
                        paperBinName = PaperBin2Name

                    Case PaperBin3PrinterName
                        paperBinName = PaperBin3Name


                    ' Fields outside the printer page end here without any refresh.
                    Case Else
                        changePaperBin = False

                End Select

                If changePaperBin Then
                    RefreshPaperSourceComboBox(field.Value, paperBinName)
                End If

            Catch ex As Exception
                TraceLog.Logger.Error(String.Format(CultureInfo.InvariantCulture, "SelectionPartViewModel.OnDataFieldPropertyChanged: {0}{1}{2}", ex.Message, Environment.NewLine, ex.StackTrace))
            End Try
        End Sub

        ''' <summary>
        ''' Concatenates each page's master-detail parameters in page order; with no pages the
        ''' result is an empty collection.
        ''' </summary>
        Public Function GetMasterDetailParameter() As NamedParameters
            Dim parameters As New NamedParameters
            If Me.Pages IsNot Nothing Then
                For Each page In Me.Pages
                    parameters.AddRange(page.GetMasterDetailParameter())
                Next
            End If
            Return parameters
        End Function


#Region "Benutzereinstellungen"

        ''' <summary>
        ''' Creates a new part control for the same metadata through the factory and saves that
        ''' control's configuration, not this view model's state.
        ''' </summary>
        Public Sub Save()

            Dim factory = New PartFactory(Presenter.Host)
            Dim c = factory.CreatePartControl(Presenter.Metadata, False)
            If c IsNot Nothing Then
                c.SaveConfiguration()
            End If
        End Sub

        ''' <summary>
        ''' Stores the current field values as the named filter EditedUserSetting. The filter is
        ''' created if missing and its name added to the sorted list, then the selection part is
        ''' saved and the savable flag cleared. An empty name does nothing.
        ''' </summary>
        Public Sub SaveUserSetting()
            If String.IsNullOrEmpty(EditedUserSetting) Then
                Return
            End If

            Dim savedFilter As FilterConfiguration = Nothing
            Dim selPart As SelectionPart = DirectCast(Presenter.Metadata, SelectionPart)
            If (selPart IsNot Nothing) AndAlso (selPart.NamedFilters IsNot Nothing) Then
                ' All filters are scanned with no early exit, so with duplicate names the last
                ' match is overwritten.
                For Each filter As FilterConfiguration In selPart.NamedFilters
                    If EditedUserSetting.Equals(filter.Name) Then
                        savedFilter = filter
                    End If
                Next

                If savedFilter Is Nothing Then
                    savedFilter = New FilterConfiguration With {
                            .Name = EditedUserSetting
                        }
                    selPart.NamedFilters.Add(savedFilter)
                End If

                ' Filters are replaced completely by a fresh snapshot of the fields, so removed
                ' values do not survive.
                savedFilter.Filters = Me.DataFields.SetToFilters()
            End If

            If UserSettings Is Nothing Then
                UserSettings = New ObservableCollection(Of String)
            End If

            ' Exact, case-sensitive comparison, matching the filter lookup above.
            Dim addItem As Boolean = True
            For Each namedFilter In UserSettings
                If EditedUserSetting.Equals(namedFilter) Then
                    addItem = False
                End If
            Next

            If addItem Then
                UserSettings.Add(EditedUserSetting)
                Me.SortUserSettings()
            End If

            ' Saved even when the metadata had no named-filter collection; then only the in-memory
            ' list changed.
            Me.SaveSelectionPart()

            _canSaveSettings = False
        End Sub

        ''' <summary>
        ''' Both operands are evaluated; true only when a name is entered and something changed
        ''' since the last save or apply.
        ''' </summary>
        Public Function CanSaveUserSetting() As Boolean
            Return Not String.IsNullOrEmpty(EditedUserSetting) And _canSaveSettings
        End Function

        ''' <summary>
        ''' Removes the first named filter whose name equals EditedUserSetting, removes the name
        ''' from the list and saves the part. EditedUserSetting itself is kept.
        ''' </summary>
        Public Sub DeleteUserSetting()
            If String.IsNullOrEmpty(EditedUserSetting) Then
                Return
            End If

            Dim deleteFilter As Boolean
            Dim deleteFilterIndex As Integer = 0
            Dim selPart As SelectionPart = DirectCast(Presenter.Metadata, SelectionPart)
            If (selPart IsNot Nothing) AndAlso (selPart.NamedFilters IsNot Nothing) Then
                ' deleteFilterIndex is increased only for non-matching filters, so after Exit For
                ' it is the match's position. Example: filters "A", "B", "C" and name "B" give
                ' index 1.
                For Each filter As FilterConfiguration In selPart.NamedFilters
                    If EditedUserSetting.Equals(filter.Name) Then
                        deleteFilter = True
                        Exit For
                    End If
                    deleteFilterIndex += 1
                Next

                If deleteFilter Then
                    selPart.NamedFilters.RemoveAt(deleteFilterIndex)
                End If

            End If

            If UserSettings Is Nothing Then
                UserSettings = New ObservableCollection(Of String)
            End If
            Dim deleteItem As Boolean
            For Each namedFilter In UserSettings
                If EditedUserSetting.Equals(namedFilter) Then
                    deleteItem = True
                End If
            Next

            If deleteItem Then
                UserSettings.Remove(EditedUserSetting)
            End If

            Me.SaveSelectionPart()

        End Sub

        ''' <summary>
        ''' True only when a named filter with exactly that name exists in the metadata.
        ''' </summary>
        Public Function CanDeleteUserSetting() As Boolean
            If String.IsNullOrEmpty(EditedUserSetting) Then
                Return False
            End If
            Dim selPart As SelectionPart = DirectCast(Presenter.Metadata, SelectionPart)
            If (selPart IsNot Nothing) AndAlso (selPart.NamedFilters IsNot Nothing) Then
                Return selPart.NamedFilters.Any(Function(filter) EditedUserSetting.Equals(filter.Name))
            End If
            Return False
        End Function

        ''' <summary>
        ''' Persists the selection part through the real-time data core when it is initialized.
        ''' HasChanges is raised only around the save call and reset afterwards whatever the
        ''' outcome. A save failure is only logged as a warning.
        ''' </summary>
        Private Sub SaveSelectionPart()
            ' Aktuelles Element bearbeiten und speichern. WICHTIG: Item kommt nicht aus Reports.metadata.

            Dim selPart As SelectionPart = DirectCast(Presenter.Metadata, SelectionPart)
            If selPart IsNot Nothing Then

                selPart.HasChanges = True 'wegen speichern
                Dim rtcore As IRealTimeDataCore = CoreFactory.GetCore()
                If rtcore.IsInitialized Then
                    Try
                        rtcore.SavePart(selPart, Presenter.GetSpecificAppContext())
                    Catch ex As Exception
                        TraceLog.Logger.Warning(ex.Message)
                    End Try
                End If

                selPart.HasChanges = False

            End If
        End Sub

        ''' <summary>
        ''' Clearing the name triggers InitUserSettings through the EditedUserSetting setter.
        ''' </summary>
        Public Sub ResetUserSettings()
            Me.EditedUserSetting = String.Empty
        End Sub

        ''' <summary>
        ''' Rebuilds the sorted settings list from the named filters and enables user settings only
        ''' if the part has a page other than the printer page. It then clears the current
        ''' selection. Without a named-filter collection the previous list is kept.
        ''' </summary>
        Public Sub InitUserSettings()
            If _isSettingsInitializing Then Return
            _isSettingsInitializing = True

            UserSettingEnabled = False

            Dim selPart As SelectionPart = DirectCast(Presenter.Metadata, SelectionPart)
            If (selPart IsNot Nothing) AndAlso (selPart.NamedFilters IsNot Nothing) Then
                UserSettings = New ObservableCollection(Of String)
                For Each filter As FilterConfiguration In selPart.NamedFilters
                    UserSettings.Add(filter.Name)
                Next
                Me.SortUserSettings()
            End If

            ' A report with only the generated printer page has nothing to save, so settings stay
            ' disabled.
            If (selPart IsNot Nothing) AndAlso (selPart.Pages IsNot Nothing) Then
                For Each page In selPart.Pages
                    If page IsNot Nothing AndAlso page.Name <> SelectionPartViewModel.PrinterPageName Then
                        UserSettingEnabled = True
                    End If
                Next
            End If

            ' Clearing applies nothing, because OnCurrentUserSettingChanged returns for an empty
            ' name.
            CurrentUserSetting = Nothing

            _isSettingsInitializing = False
        End Sub

        ''' <summary>
        ''' Sorts case-insensitively by current culture into a new collection; a missing list
        ''' becomes an empty one.
        ''' </summary>
        Private Sub SortUserSettings()
            If UserSettings Is Nothing Then
                UserSettings = New ObservableCollection(Of String)
            End If
            Dim resortedSettings = UserSettings.OrderBy(Function(x) x, StringComparer.Create(CultureInfo.CurrentCulture, True))

            UserSettings = New ObservableCollection(Of String)(resortedSettings)
        End Sub

        Private Sub OnEditedUserSettingChanged()
            If String.IsNullOrEmpty(EditedUserSetting) Then
                Me.InitUserSettings()
            End If
        End Sub

        ''' <summary>
        ''' Loads the fields from the named filter whose name matches exactly. The savable flag is
        ''' cleared after loading, so the value changes caused by loading do not count as edits.
        ''' </summary>
        Private Sub OnCurrentUserSettingChanged()
            If String.IsNullOrEmpty(Me.CurrentUserSetting) Then
                Return
            End If

            Dim selPart As SelectionPart = DirectCast(Presenter.Metadata, SelectionPart)
            If (selPart IsNot Nothing) AndAlso (selPart.NamedFilters IsNot Nothing) AndAlso (selPart.Fields IsNot Nothing) Then

                ' No early exit; with duplicate names, the last matching filter's values are the
                ' ones left in the fields.
                For Each filter As FilterConfiguration In selPart.NamedFilters
                    If filter.Name.Equals(Me.CurrentUserSetting) Then
                        Me.DataFields.SetFromFilters(filter.Filters)
                        _canSaveSettings = False
                    End If
                Next
            End If
        End Sub

#End Region

        ''' <summary>
        ''' Clears earlier errors, validates all visible fields, and opens the popup only when
        ''' errors were found (the timer then closes it). Returns whether any error exists.
        ''' </summary>
        Public Function CollectErrors() As Boolean
            FailuresPopupVm.ErrorItems.Clear()
            Dim result = CollectFieldErrors()
            OpenFailurePopup = result
            Return result
        End Function

        ''' <summary>
        ''' Validates every visible data field, adds one error item per failing field and flags the
        ''' pages that hold them. Each page's error flag is reset first, so only current failures
        ''' stay marked. A macro evaluation error ends the scan with a macro error item; other
        ''' exceptions are logged and rethrown.
        ''' </summary>
        Private Function CollectFieldErrors() As Boolean
            Dim listOfFailFields As New Collections.ObjectModel.Collection(Of String)
            Dim listOfFailPages As New Collections.ObjectModel.Collection(Of String)

            Dim errFieldname As String = ""
            Dim errFieldtitle As String = ""
            Try

                Pages.ForEach(Sub(f) f.HasError = False)

                For Each item In DataFields

                    ' Hidden fields, such as bins 2 and 3 on non-form reports, are never
                    ' validated.
                    If item.Value.Visibility = System.Windows.Visibility.Visible Then
                        errFieldname = item.Key
                        errFieldtitle = item.Value.Title

                        Dim msg As String = item.Value.GetValidateMessage

                        If msg.Length = 0 Then
                            'Von/Bis prüfen
                            Dim fromTo As DataFieldFromToViewModel = TryCast(item.Value, DataFieldFromToViewModel)
                            ' A from/to field that passes its own check is also checked against
                            ' its linked "to" field's invariant value, for example a start value
                            ' greater than the end.
                            If fromTo IsNot Nothing AndAlso fromTo.NameTo.Length > 0 Then
                                Dim tofield = DataFields(fromTo.NameTo)
                                msg = fromTo.ValidateFromTo(tofield.ValueInvariant)
                            End If
                        End If

                        If msg.Length > 0 Then
                            'Fehler vorhanden
                            If listOfFailFields.Contains(item.Key) = False Then
                                ' Each field key is reported once; newer items are placed on top
                                ' of the list.
                                listOfFailFields.Add(item.Key)
                                FailuresPopupVm.ErrorItems.AddOnTop(DialogErrorItem.CreateFieldError("", "", item.Key, item.Value.Title, msg, DataActionResultMessageSeverity.Error, ""))
                                ' Despite the list name, it collects field names; MarkPage maps
                                ' each one to the page that contains it.
                                If Not listOfFailPages.Contains(item.Value.Name) Then listOfFailPages.Add(item.Value.Name)
                            End If
                        End If
                    End If
                Next item

                ' Pages markieren
                For Each bName In listOfFailPages
                    MarkPage(bName)
                Next

            Catch ex As Evaluator.EvaluatorException
                TraceLog.Logger.LogError(ex)
                ' The item carries the field being checked when evaluation failed and the error's
                ' character position.
                FailuresPopupVm.ErrorItems.AddOnTop(DialogErrorItem.CreateMacroError(errFieldname, errFieldtitle, ex.Message, DataActionResultMessageSeverity.Error, ex.WrongCharacterPosition))
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                ' Non-macro failures are logged and rethrown, so CollectErrors does not open the
                ' popup for them.
                Throw
            End Try

            ' Counts every item in the list, including a macro error added in the catch above.
            Return FailuresPopupVm.ErrorItems.Count > 0
        End Function

        ''' <summary>
        ''' Sets HasError on the first page that contains a field with this name and stops
        ''' searching; a name found nowhere changes nothing.
        ''' </summary>
        Private Sub MarkPage(fieldname As String)
            Dim cntFound As Boolean = False
            For Each page In Pages
                For Each item In page.FieldItems
                    For Each field In item.MyDataFields
                        If field.Name = fieldname Then
                            page.HasError = True
                            cntFound = True
                            Exit For
                        End If
                        If cntFound Then Exit For
                    Next
                Next
                If cntFound Then Exit For
            Next
        End Sub
        ''' <summary>
        ''' Focuses the field with the given name, as used when an error item is chosen.
        ''' </summary>
        Friend Sub GoToErrorField(fieldName As String)
            Dim field = Me.DataFields(fieldName)
            field.SetFocus()
        End Sub

        ''' <summary>
        ''' Page view models in display order; the printer page, if any, comes last.
        ''' </summary>
        Public Property Pages As ObservableCollection(Of SelectionPartPageViewModel)
            Get
                Return _selectionPartPages
            End Get
            Set(ByVal Value As ObservableCollection(Of SelectionPartPageViewModel))
                Me.SetValue(_selectionPartPages, Value, "Pages")
            End Set
        End Property

        ''' <summary>
        ''' Constant false: the selection view never shows the details control box.
        ''' </summary>
        Public ReadOnly Property IsDetailsControlBoxVisible As Boolean
            Get
                Return False
            End Get
        End Property

        Dim _cancelCommand As DelegateCommand
        Public Property CancelCommand As DelegateCommand
            Get
                Return _cancelCommand
            End Get
            Set(value As DelegateCommand)
                _cancelCommand = value
                OnPropertyChanged("CancelCommand")
            End Set
        End Property

        Dim _okCommand As DelegateCommand
        Public Property OkCommand As DelegateCommand
            Get
                Return _okCommand
            End Get
            Set(value As DelegateCommand)
                _okCommand = value
                OnPropertyChanged("OkCommand")
            End Set
        End Property


        ''' <summary>
        ''' Cancel goes to the presenter's abort handler, OK first raises UpdateFocusedField and
        ''' then the accept handler.
        ''' </summary>
        Private Sub InitCommands()
            CancelCommand = New DelegateCommand(AddressOf OnAbort)

            OkCommand = New DelegateCommand(AddressOf OnAccept)

        End Sub

        ''' <summary>
        ''' Does nothing when the presenter is not a SelectionPartControl.
        ''' </summary>
        Private Sub OnAbort(parameters As Object)
            Dim selectionControl = TryCast(Presenter, SelectionPartControl)
            If selectionControl IsNot Nothing Then
                selectionControl.AbortCommandExecuted()
            End If
        End Sub

        Private Sub OnAccept(parameters As Object)
            RaiseEvent UpdateFocusedField(Me, New EventArgs())
            Dim selectionControl = TryCast(Presenter, SelectionPartControl)
            If selectionControl IsNot Nothing Then
                selectionControl.AcceptCommandExecuted()
            End If
        End Sub

        Dim _selectionPartPages As ObservableCollection(Of SelectionPartPageViewModel)


#Region "ILayoutAdapter"

        ''' <summary>
        ''' Makes sure the dock manager has a root layout group and, if the root is empty, a
        ''' document group named "LayoutRootGroup". The creation events are raised for each new
        ''' group. The view always goes into the group with that name.
        ''' </summary>
        Public Function Resolve(owner As DockLayoutManager, viewModel As Object) As String Implements ILayoutAdapter.Resolve
            Dim dockManager = DirectCast(owner, MyDockLayoutManager)
            If owner.LayoutRoot Is Nothing Then

                owner.LayoutRoot = New LayoutGroup() With {
                    .Name = "LayoutRoot"
                }
                ' The event is raised after the root is assigned, so handlers see it already in
                ' place.
                dockManager.RaiseEventAfterLayoutRootCreated(owner.LayoutRoot)
            End If
            ' The document group is created only when the root has no children; otherwise the
            ' existing layout is used as it is.
            If owner.LayoutRoot.GetChildrenCount() = 0 Then

                Dim newDocGroup = New DocumentGroup() With {
                    .Name = "LayoutRootGroup"
                }
                ' Handlers run before the group is added to the root.
                dockManager.RaiseEventAfterDocumentGroupCreated(newDocGroup)
                owner.LayoutRoot.Add(newDocGroup)

            End If
            Return "LayoutRootGroup"
        End Function

#End Region


        ''' <summary>
        ''' Context-menu, save and load macro calls have nothing to do in a selection part and
        ''' report success.
        ''' </summary>
        Friend Overrides Function ExecuteMacroFunction(ByVal parameters As CallContextMenuParameters) As Boolean
            Return True
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As SaveDataRecordParameters) As Boolean
            Return True
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As LoadDataRecordParameters) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Macro error and info messages go into the failures list, tied to a field when the macro
        ''' names one.
        ''' </summary>
        Friend Overrides Function ExecuteMacroFunction(parameters As ErrorToMessageListParameters) As Boolean
            AddFailure(DataActionResultMessageSeverity.Error, parameters.Message, parameters.Fieldname, parameters.DetailText)
            Return True
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As InfoToMessageListParameters) As Boolean
            AddFailure(DataActionResultMessageSeverity.Info, parameters.Message, parameters.Fieldname, parameters.DetailText)
            Return True
        End Function

        ''' <summary>
        ''' Runs a function from a menu. On failure an exception is shown through ShowException,
        ''' otherwise a non-empty cancel message becomes an error item. The success flag is returned
        ''' as is.
        ''' </summary>
        Friend Overrides Function ExecuteMenuFunction(functionName As String) As Boolean
            Dim cancelMessage As String = ""
            Dim returnEx As Exception = Nothing
            Dim success As Boolean = ExecuteFunction(Nothing, functionName, Nothing, True, cancelMessage, returnEx)
            If Not success Then
                If returnEx IsNot Nothing Then
                    ShowException(New UserFriendlyClientException(cancelMessage, returnEx, Me.TryGetAppContext()))
                ElseIf Not String.IsNullOrEmpty(cancelMessage) Then
                    AddFailure(DataActionResultMessageSeverity.Error, cancelMessage, "", "")
                End If
            End If
            Return success
        End Function

        Friend Overrides Function ExecuteMenuFunction(func As [Function]) As Boolean
            Dim cancelMessage As String = ""
            Dim returnEx As Exception = Nothing
            Dim success As Boolean = ExecuteFunction(Nothing, func, Nothing, True, cancelMessage, returnEx)
            If Not success Then
                If returnEx IsNot Nothing Then
                    ShowException(New UserFriendlyClientException(cancelMessage, returnEx, Me.TryGetAppContext()))
                ElseIf Not String.IsNullOrEmpty(cancelMessage) Then
                    AddFailure(DataActionResultMessageSeverity.Error, cancelMessage, "", "")
                End If
            End If
            Return success
        End Function

        ''' <summary>
        ''' Looks the function up by name in the part's function set and runs it. If it is not
        ''' found, an error item with the metadata key and function name is added and False is
        ''' returned. Both ByRef outputs are reset first.
        ''' </summary>
        Friend Overrides Function ExecuteFunction(sender As Object, functionName As String, parameters As NamedParameters, isUserCalled As Boolean, ByRef cancelMessage As String, ByRef returnException As Exception) As Boolean
            cancelMessage = ""
            returnException = Nothing
            Dim fu As [Function] = Nothing
            Dim selPart = CType(Me.Metadata, SelectionPart)
            If (selPart.FunctionSet IsNot Nothing) AndAlso (selPart.FunctionSet.Functions IsNot Nothing) Then
                fu = selPart.FunctionSet.Functions.TryGetItem(functionName)
            End If
            If fu Is Nothing Then
                Dim foundNr As String = String.Format(CultureInfo.CurrentCulture, "Metadaten-Element: '{0}'" & Environment.NewLine & "Funktion: '{1}'", Me.Metadata.KeyValue, functionName)
                Dim item = DialogErrorItem.CreateDialogError("Die Funktion wurde nicht gefunden.", DataActionResultMessageSeverity.Error, foundNr)
                Me.AddErrorItemOnTop(item)
            Else
                Return ExecuteFunction(sender, fu, parameters, isUserCalled, cancelMessage, returnException)
            End If
            Return False
        End Function


        ''' <summary>
        ''' Runs a function while the presenter is busy and the screen is locked. Script functions
        ''' run as a macro and succeed when it reports no error; other types go to the application
        ''' function manager. Any exception gives a cancel message plus returnException and False.
        ''' The Finally block unlocks and decrements even after the early Returns.
        ''' </summary>
        Friend Overrides Function ExecuteFunction(sender As Object, func As [Function], parameters As NamedParameters, isUserCalled As Boolean, ByRef cancelMessage As String, ByRef returnException As Exception) As Boolean
            Try
                cancelMessage = ""
                returnException = Nothing

                Me.Presenter.BusyIncrement()
                RaiseLockScreen()

                ' Only calls started by the user add to the usage counter.
                If isUserCalled Then
                    Me.Presenter.Host.CreateOrIncreaseSaipCounter(String.Format("ControlCenter: {0}: {1}", func.FunctionSetKeyValue, func.Name))
                End If

                If func.FunctionCall IsNot Nothing Then
                    Select Case func.FunctionCall.Type
                        Case FunctionCallType.Script
                            Dim withError As Boolean = False
                            ' Success is only the macro's own error flag; macro messages go their
                            ' own way into the failures list.
                            ExecuteMacro(func.ExecuteMacro, "Function: " & func.Name, withError)
                            Return Not withError
                        Case Else
                            ' The application function reads field values through
                            ' GetFieldValueInfos, so it sees the current dialog input.
                            Dim resu = CType(Me.Presenter, SelectionPartControl).AppFunctionManager.CallApplicationFunction(func, Me.Metadata.ConfigurationId, Nothing, Nothing, Nothing, Nothing, Nothing, AddressOf GetFieldValueInfos, Nothing, 0)
                            If TypeOf resu Is Boolean Then
                                Return CBool(resu)
                            Else
                                ' A non-Boolean result is converted where possible (0 gives False,
                                ' "True" gives True); a result that cannot be converted counts as
                                ' success.
                                Try
                                    Return CBool(resu)
                                Catch
                                    Return True
                                End Try
                            End If
                    End Select
                End If

            Catch ex As Exception
                ' The message names the function when it is known, otherwise a generic text is
                ' used.
                If func IsNot Nothing Then
                    cancelMessage = My.Resources.Resources.ErrorOnExecuteFunctionNameFormat(func.Title, func.Name)
                Else
                    cancelMessage = My.Resources.Resources.ErrorOnExecuteFunction
                End If
                returnException = ex
                TraceLog.Logger.LogError(ex)
            Finally
                RaiseUnlockScreen()
                If Presenter IsNot Nothing Then Presenter.BusyDecrement()
            End Try

            Return False
        End Function

        ''' <summary>
        ''' Stores the view's actual size in the part layout, creating the layout if needed, then
        ''' asks the host window to resize.
        ''' </summary>
        Public Sub SizeChanged(actualHeight As Double, actualWidth As Double)
            If Me.Metadata.Layout Is Nothing Then Me.Metadata.Layout = New PartLayout()
            Me.Metadata.Layout.Height = actualHeight
            Me.Metadata.Layout.Width = actualWidth
            CType(Me.Presenter, SelectionPartControl).RaiseResizeHostWindow()
        End Sub

        ''' <summary>
        ''' Supplies the data type and current invariant value of a field to application functions,
        ''' as a one-element array. Any failure, such as an unknown field name, is rethrown as a
        ''' user-friendly exception naming the field and this part.
        ''' </summary>
        Private Function GetFieldValueInfos(fieldName As String) As Tuple(Of DataTypeSimple, IEnumerable(Of String))
            Try
                Dim dvmF = Me.DataFields(fieldName)
                Return New Tuple(Of DataTypeSimple, IEnumerable(Of String))(Utilities.Conversion.DataTypeDataRecordToSimple(dvmF.DataType), New String() {dvmF.ValueInvariant})
            Catch ex As Exception
                Throw New UserFriendlyClientException(String.Format(CultureInfo.CurrentCulture, "FieldName {0} nicht in SelectionPart {1} enthalten", fieldName, Me.Metadata.Name), ex, Presenter.GetSpecificAppContext)
            End Try
        End Function

        ''' <summary>
        ''' Navigation, field-reference and function jumps into data editing all reject the macro,
        ''' because a selection part can only resolve that prefix when placed inside a navigation
        ''' part.
        ''' </summary>
        Protected Overrides Sub HandleNavigationSelectionMacroCallback(args As MacroInterpreter.MacroCallbackArgs, macroFieldname As String)
            Me.MacroPraefixToDataEdit(args)
        End Sub

        Protected Overrides Sub HandleFieldReferenceSkipToDataEditMacroCallback(args As MacroInterpreter.MacroCallbackArgs, macroFieldname As String)
            Me.MacroPraefixToDataEdit(args)
        End Sub

        Protected Overrides Sub HandleFunctionSkipToDataEditMacroCallback(args As MacroInterpreter.MacroCallbackArgs, macroFieldname As String)
            Me.MacroPraefixToDataEdit(args)
        End Sub

        ''' <summary>
        ''' Always throws. The message names the prefix and the macro's title.
        ''' </summary>
        Private Sub MacroPraefixToDataEdit(ByVal args As MacroInterpreter.MacroCallbackArgs)
            Throw New UserFriendlyClientException(String.Format(CultureInfo.CurrentCulture, "Der Präfix {0} kann im Selektions-Element nur ausgewertet werden, wenn dieses in einem NavigationPart liegt. Makro '{1}'.", "$Data", args.MacroTitle), Nothing, Presenter.GetSpecificAppContext)
        End Sub

        ''' <summary>
        ''' Shared list for validation, macro and function failures; its IsPopupOpen follows
        ''' OpenFailurePopup.
        ''' </summary>
        Public Property FailuresPopupVm As FailuresPopupViewModel

        ''' <summary>
        ''' Replaces the field's failure entry: the old one is removed through RemoveFailure and a
        ''' new item is added only while the field still has errors.
        ''' </summary>
        Public Overrides Sub DataFieldHasErrorsChanged(subPartName As String, uuid As String, dataField As DataFieldViewModel)
            RemoveFailure(dataField.Name)
            If dataField.HasErrors Then
                FailuresPopupVm.ErrorItems.AddOnTop(DialogErrorItem.CreateFieldError("", "", dataField.Name, dataField.TitleConfigured, dataField.ErrorMessage, DataActionResultMessageSeverity.Error, dataField.ErrorDetails))
            End If
        End Sub

        Private _openFailurePopup As Boolean

        ''' <summary>
        ''' Opens or closes the popup model. Opening starts the auto-close timer and closing stops
        ''' it.
        ''' </summary>
        Public Property OpenFailurePopup As Boolean
            Get
                Return _openFailurePopup
            End Get
            Set(value As Boolean)
                FailuresPopupVm.IsPopupOpen = value
                Me.SetValue(_openFailurePopup, value, NameOf(OpenFailurePopup))
                If value Then
                    StartFailurePopupTimer()
                Else
                    StopFailurePopupTimer()
                End If
            End Set
        End Property

        ''' <summary>
        ''' A running timer is left alone, so opening again does not extend the time. Example:
        ''' opened at 0 s and again at 2 s, the popup still closes at 3 s.
        ''' </summary>
        Private Sub StartFailurePopupTimer()
            If _failurePopupTimer IsNot Nothing Then
                Return
            End If
            _failurePopupTimer = New System.Windows.Threading.DispatcherTimer()
            _failurePopupTimer.Interval = TimeSpan.FromSeconds(3)
            AddHandler _failurePopupTimer.Tick, AddressOf FailurePopupTimer_Tick
            _failurePopupTimer.Start()
        End Sub
        ''' <summary>
        ''' Unhooks and drops the timer so the next opening starts a fresh one.
        ''' </summary>
        Private Sub StopFailurePopupTimer()
            If _failurePopupTimer Is Nothing Then
                Return
            End If
            _failurePopupTimer.Stop()
            RemoveHandler _failurePopupTimer.Tick, AddressOf FailurePopupTimer_Tick
            _failurePopupTimer = Nothing
        End Sub
        ''' <summary>
        ''' Fires once: the timer is cleared before OpenFailurePopup is set to False, so the
        ''' setter's StopFailurePopupTimer finds nothing left to stop.
        ''' </summary>
        Private Sub FailurePopupTimer_Tick(sender As Object, e As EventArgs)
            If _failurePopupTimer Is Nothing Then
                Return
            End If
            _failurePopupTimer.Stop()
            RemoveHandler _failurePopupTimer.Tick, AddressOf FailurePopupTimer_Tick
            _failurePopupTimer = Nothing
            OpenFailurePopup = False
        End Sub

        ''' <summary>
        ''' Macro error messages become dialog-level items with no field reference and do not open
        ''' the popup themselves.
        ''' </summary>
        Public Overrides Sub HandleMacroErrorMessage(message As MacroInterpreter.MessageFieldParameters)
            FailuresPopupVm.ErrorItems.AddOnTop(DialogErrorItem.CreateDialogError(message.Message.MessageText, DataActionResultMessageSeverity.Error, ""))
        End Sub
        ''' <summary>
        ''' Splits the exception into message and detail text through NormalException, adds a dialog
        ''' item and opens the popup. Only this overload opens it.
        ''' </summary>
        Private Sub AddFailure(ex As UserFriendlyClientException)
            Dim message As String = Nothing
            Dim detailText As String = Nothing
            Me.NormalException(ex, message, detailText)
            FailuresPopupVm.ErrorItems.AddOnTop(DialogErrorItem.CreateDialogError(message, DataActionResultMessageSeverity.Error, detailText))
            OpenFailurePopup = True
        End Sub

        ''' <summary>
        ''' Adds a message to the failures list. With a known field name, the message is also shown
        ''' on the field as an error (Error severity) or info (other severities), and the item links
        ''' to the field's label. Unknown names and empty references give a dialog-level item. Any
        ''' failure while resolving the field is logged and gives a dialog item whose text is
        ''' prefixed to mark it as invalid.
        ''' </summary>
        Private Sub AddFailure(severity As DataActionResultMessageSeverity, message As String, fieldnameRef As String, detailText As String)
            Dim item As DialogErrorItem
            If Not String.IsNullOrEmpty(fieldnameRef) Then
                Try
                    Dim fieldLabelText As String = ""
                    Dim dataField As DataFieldViewModel = Nothing
                    ' The key check means an unknown field name falls back to a dialog item
                    ' instead of throwing.
                    If Me.DataFields.Keys.Contains(fieldnameRef) Then
                        dataField = Me.DataFields(fieldnameRef)
                        fieldLabelText = dataField.TitleConfigured
                    End If
                    If dataField Is Nothing Then
                        item = DialogErrorItem.CreateDialogError(message, severity, detailText)
                    Else
                        If (severity = DataActionResultMessageSeverity.Error) Or (severity = DataActionResultMessageSeverity.Error) Then
                            ' Set asynchronously; the list item is created right away without
                            ' waiting.
                            dataField.SetErrorMessageAsync(message, detailText)

                        Else
                            dataField.SetInfoMessageAsync(message, detailText)
                        End If
                        item = DialogErrorItem.CreateFieldError("", "", fieldnameRef, fieldLabelText, message, severity, detailText)
                    End If
                Catch ex As Exception
                    TraceLog.Logger.LogWarning(ex.Message)
                    ' The prefix reads "Invalid information in message", followed by the original
                    ' text.
                    item = DialogErrorItem.CreateDialogError("Ungültige Informationen in Meldung: " & message, severity, detailText)
                End Try
            Else
                item = DialogErrorItem.CreateDialogError(message, severity, detailText)
            End If
            If item IsNot Nothing Then Me.AddErrorItemOnTop(item)
        End Sub
        ''' <summary>
        ''' Newest items go on top.
        ''' </summary>
        Private Sub AddErrorItemOnTop(item As DialogErrorItem)
            FailuresPopupVm.ErrorItems.AddOnTop(item)
        End Sub

        ''' <summary>
        ''' Removes the entry for this field name from the failures list.
        ''' </summary>
        Public Sub RemoveFailure(fieldname As String)
            FailuresPopupVm.ErrorItems.Remove(fieldname)
        End Sub

        ''' <summary>
        ''' Both hooks of the base class route into AddFailure; a plain error message gets no field
        ''' reference or detail text.
        ''' </summary>
        Protected Overrides Sub ShowErrorMessage(errorMessageIn As String)
            AddFailure(DataActionResultMessageSeverity.Error, errorMessageIn, "", "")
        End Sub
        Protected Overrides Sub ShowFailure(severity As DataActionResultMessageSeverity, message As String, fieldnameRef As String, detailText As String)
            AddFailure(severity, message, fieldnameRef, detailText)
        End Sub

        ''' <summary>
        ''' Wraps exceptions that are not user-friendly with the application context, logs the inner
        ''' exception and shows the result in the failures popup.
        ''' </summary>
        Public Overrides Sub ShowException(ex As Exception)
            Dim ucex = TryCast(ex, UserFriendlyClientException)
            If ucex Is Nothing Then
                ucex = New UserFriendlyClientException(ex, Me.TryGetAppContext())
            End If
            TraceLog.Logger.LogError(ucex.InnerException)
            AddFailure(ucex)
        End Sub

        ''' <summary>
        ''' Schließt die Ansicht und gibt alle Ressourcen frei, die von dieser Instanz gebunden werden.
        ''' </summary>
        Public Overrides Sub release()
            ' The auto-close timer is stopped before the base release so it cannot close the popup
            ' of a released view model.
            If _failurePopupTimer IsNot Nothing Then
                _failurePopupTimer.Stop()
                _failurePopupTimer = Nothing
            End If
            MyBase.release()
        End Sub

    End Class

End Namespace
