' Builds printed, PDF, e-mail and CSV exports of a part's current view on top of an export
' controller. The shared entry points first save the part's configuration. Print, PDF and e-mail
' then pass a destination to the host's print preview. CSV instead creates a List or Chart
' subclass instance and runs its export directly. The constructor loads the part's metadata and ad
' hoc filters from the part service registered under the given id, builds the export controller
' from settings and from data the subclass prepares, and shows the result as this control's
' content. The controller reports back through the event handlers at the end, which write settings
' to the host, pick file and printer names and close the preview; Release detaches those handlers
' again.
Imports ColumnDefinition = Renlarex.Shared.ControlCenter.Export.ColumnDefinition
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Windows.Controls
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.ControlCenter.Export
Namespace PartControls

    ''' <summary> Basisklasse eines Parts. </summary>
    Partial Public MustInherit Class PartExport
        Inherits UserControl


#Region "Deklarations"

        ''' <summary>
        ''' Part control being exported; the constructor reads the host from it.
        ''' </summary>
        Protected _presenter As IPartControl

        ''' <summary> Instanz der Anzeigesteuerung. </summary>
        Protected _host As IHost

        ''' <summary>
        ''' Application context taken from the part service in LoadMetadata.
        ''' </summary>
        Protected _specificAppContext As ApplicationContext


        ''' <summary> Export-Mode </summary>
        Protected _exportMode As ExportDestination

        ''' <summary> Actuelle Definition des Parts. </summary>
        Protected _metadata As Part

        ''' <summary> Der Titel diese parts. </summary>
        Protected _title As String

        ''' <summary> Die Überschrift dieses parts. </summary>
        Protected _headline As String

        ''' <summary> Der FulltextSearch dieses parts. </summary>
        Protected _fulltextSearch As String

        ''' <summary> Die HasMoreDataHint dieses parts. </summary>
        Protected _hasMoreDataHint As String


        ''' <summary>Speichert den aktuell gewählten Drucker</summary>
        Protected _printerName As String

        ''' <summary> Managed den Flag, ob die Datei nach der Erstellung geöffnet oder direkt an den Drucker gesendet werden soll </summary>
        Protected _openPdfFile As Boolean

        ''' <summary>
        ''' Only created by the constructor for Preview, pdf and Email modes; Release clears it, so
        ''' it is Nothing in csv mode and after a failed export.
        ''' </summary>
        Protected _exportControl As IExportControl

        ''' <summary>
        ''' Starts as a new collection and is passed to FilterHelper.Infotext when filter
        ''' descriptions are built for the printout.
        ''' </summary>
        Protected _operators As FilterOperatorCollection

        ''' <summary>
        ''' Owner control passed to every message box this class opens.
        ''' </summary>
        Protected _parentControl As UIElement

        ''' <summary>
        ''' Key under which ServiceManager holds the BasePartService; both LoadMetadata and
        ''' GetExportSettings look the service up with it.
        ''' </summary>
        Protected _partServiceId As Guid

        ''' <summary>
        ''' Request parameters copied from the part service; LoadMetadata casts them to
        ''' ApplicationRequest to read the ad hoc filters.
        ''' </summary>
        Protected _requestParams As AppConfigRequest

#End Region


#Region "Constructor"

        ''' <summary>
        ''' Loads metadata before building the export object, because GetExportObject calls the
        ''' subclass's GetExportMetadata and PrepareExportData. These overrides run from the base
        ''' constructor, before the derived class's own field initializers and constructor body have
        ''' executed. In csv mode nothing beyond loading happens here; ToCsv builds the controller
        ''' itself.
        ''' </summary>
        Protected Sub New(presenter As IPartControl, ByVal partKey As String, ByVal partId As String, ByVal exportMode As Short, pageNumberFormat As Short, ByVal title As String, ByVal imagePath As String, parentControl As UIElement, partServiceId As Guid)
            Me._presenter = presenter
            Me._parentControl = parentControl
            Me._host = _presenter.Host
            Me._title = title
            Me._printerName = String.Empty

            ' Export-Mode umsetzen
            Me._exportMode = CType(exportMode, Renlarex.Shared.ControlCenter.Export.ExportDestination)

            Me._operators = New FilterOperatorCollection()
            Me._partServiceId = partServiceId

            ' Runs before any export is produced, so fonts missing on a terminal server client are
            ' in the user font folder in time.
            CheckForFonts()

            'Part laden
            LoadMetadata(partKey, partId, partServiceId)

            ' Druckvorschau einrichten
            If Me._exportMode = ExportDestination.Preview Or Me._exportMode = ExportDestination.pdf Or Me._exportMode = ExportDestination.Email Then
                ' Page number format reaches GetExportSettings, where values outside 1 to 2 fall
                ' back to Simple.
                Me._exportControl = GetExportObject(title, pageNumberFormat)

                ' These handlers keep this instance reachable from the controller until Release
                ' removes them.
                AddHandler _exportControl.ErrorOccurred, AddressOf OnErrorOccured
                AddHandler _exportControl.StartedPrinting, AddressOf OnStartedPrinting
                AddHandler _exportControl.ConfigurationChanged, AddressOf OnConfigurationChanged
                AddHandler _exportControl.RequestEmail, AddressOf OnRequestEmail
                AddHandler _exportControl.RequestPrinter, AddressOf OnRequestPrinter

                ' Export sets this flag ByRef; it starts True, so it stays True unless the
                ' controller reports a failed data export.
                Dim datenexportOk As Boolean = True
                ' A non-empty image path selects the overload that exports with an image file, as
                ' the chart entry points supply.
                If String.IsNullOrEmpty(imagePath) Then
                    Me.Content = _exportControl.Export(Me._exportMode, datenexportOk)
                Else
                    Me.Content = _exportControl.Export(Me._exportMode, imagePath, datenexportOk)
                End If

                ' On success the host shows the preview holding this content; on failure the
                ' preview is closed and the controller is detached and emptied at once.
                If datenexportOk Then
                    _host.ShowPrintPreview()
                Else
                    _host.ClosePrintPreview()
                    Release()
                End If

            End If
        End Sub

        ''' <summary>
        ''' Clears the shown content, unhooks exactly the handlers the constructor attached,
        ''' releases the controller and drops its configuration, metadata and data. It can be called
        ''' more than once, because the controller is set to Nothing and checked first.
        ''' </summary>
        Public Sub Release()
            Me.Content = Nothing

            If _exportControl IsNot Nothing Then
                RemoveHandler _exportControl.ErrorOccurred, AddressOf OnErrorOccured
                RemoveHandler _exportControl.StartedPrinting, AddressOf OnStartedPrinting
                RemoveHandler _exportControl.ConfigurationChanged, AddressOf OnConfigurationChanged
                RemoveHandler _exportControl.RequestEmail, AddressOf OnRequestEmail
                RemoveHandler _exportControl.RequestPrinter, AddressOf OnRequestPrinter

                _exportControl.Release()

                _exportControl.Configuration = Nothing
                _exportControl.Metadata = Nothing
                _exportControl.DataSource = Nothing
                _exportControl = Nothing
            End If
        End Sub
#End Region

#Region "public interface"

        ''' <summary>
        ''' Returns the request parameters loaded from the part service, or Nothing if LoadMetadata
        ''' found no service.
        ''' </summary>
        Public Function GetRequestParams() As AppConfigRequest
            Return _requestParams
        End Function

        ''' <summary>
        ''' Builds the filter from the field element itself when no explicit filter is given.
        ''' </summary>
        Public Function GeneratePrintFilterDefinition(ByVal item As FieldElement) As ColumnDefinition.FilterDefinition
            Return GeneratePrintFilterDefinition(item, New FieldFilter(item))
        End Function

        Public Function GeneratePrintFilterDefinition(ByVal item As FieldElement, ByVal fieldFilter As FieldFilter) As ColumnDefinition.FilterDefinition
            Dim fd As New ColumnDefinition.FilterDefinition()
            ' Only the info text is filled; it is built from this instance's operator collection,
            ' the field and the filter.
            fd.Infotext = FilterHelper.Infotext(_operators, item, fieldFilter)

            Return fd
        End Function

#End Region

#Region "Public CommandFunctions"

        ''' <summary> Druckt die aktuelle Ansicht des Parts </summary>
        Public Overloads Shared Sub Print(part As IPartControl, partType As Short)
            ' An empty chart image path makes the constructor use the Export overload without an
            ' image.
            Print(part, partType, String.Empty)
        End Sub

        Public Overloads Shared Sub Print(part As IPartControl, partType As Short, chartImagePath As String)
            Try
                ' Saves the part's configuration before the preview is created, so the export
                ' reflects the current view. Unlike ToCsv, ToPdf and ToEmail, this method makes no
                ' export permission check.
                SavePartConfig(part)

                ' Any failure here or in SavePartConfig is logged and swallowed, so callers get no
                ' error.
                part.Host.CreatePrintPreview(ExportDestination.Preview, part.Metadata.KeyValue, part.Metadata.ConfigurationId, part.Title, partType, chartImagePath, part.ServiceGuid.ToString)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>Exportiert die aktuelle Ansicht des Parts in eine CSV-Datei</summary>
        Public Shared Sub ToCsv(part As IPartControl, partType As Short, ByRef isValid As Boolean)
            ' isValid starts True and is only lowered by the controller's Export; when the
            ' permission check fails the method returns before exporting and leaves it True.
            isValid = True
            If PartHelper.CheckSecDatenexportWithMessage(part.Host, part) = False Then Return 'Aufgrund der fehlenden Berechtigung, keinen Export ausführen

            Try
                SavePartConfig(part)
                Dim export As PartExport = Nothing
                ' Only List and Chart part controls get an export instance; for any other part
                ' type nothing is exported and isValid stays True.
                If TypeOf (part) Is Renlarex.Shared.ControlCenter.Controller.PartControls.List.ListPartControl Then
                    ' Passing 0 as the page number format makes GetExportSettings use Simple; the
                    ' csv mode keeps the constructor from building a preview controller.
                    export = New Renlarex.Shared.ControlCenter.Controller.PartControls.List.ListPartExport(part, part.Metadata.KeyValue, part.Metadata.ConfigurationId, CInt(ExportDestination.csv), 0, part.Title, String.Empty, part, part.ServiceGuid)
                ElseIf TypeOf (part) Is Renlarex.Shared.ControlCenter.Controller.PartControls.Chart.ChartPartControl Then
                    export = New Renlarex.Shared.ControlCenter.Controller.PartControls.Chart.ChartPartExport(part, part.Metadata.KeyValue, part.Metadata.ConfigurationId, CInt(ExportDestination.csv), 0, part.Title, String.Empty, part, part.ServiceGuid)
                End If

                If export IsNot Nothing Then
                    ' Builds a separate controller with forCsv True, so column types and data come
                    ' from the CSV variants of the subclass methods.
                    Dim exportControl As IExportControl = export.GetExportObject(part.Title, 0, True)
                    ' The handlers are bound to the export instance, so file dialogs and message
                    ' boxes use its host, parent control and title.
                    AddHandler exportControl.ErrorOccurred, AddressOf export.OnErrorOccuredCsv
                    AddHandler exportControl.RequestCSVFileName, AddressOf export.OnRequestCSVFileName

                    ' Export runs synchronously here, and the handlers are removed right after it
                    ' returns.
                    exportControl.Export(ExportDestination.csv, isValid)

                    RemoveHandler exportControl.ErrorOccurred, AddressOf export.OnErrorOccuredCsv
                    RemoveHandler exportControl.RequestCSVFileName, AddressOf export.OnRequestCSVFileName
                End If

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

        End Sub

        ''' <summary> Exportiert die aktuelle Ansicht des Parts als PDF-Datei </summary>
        Public Overloads Shared Sub ToPdf(part As IPartControl, partType As Short)
            ToPdf(part, partType, String.Empty)
        End Sub

        Public Overloads Shared Sub ToPdf(part As IPartControl, partType As Short, chartImagePath As String)
            ' Same permission check as ToCsv; if it fails, nothing is saved and no preview is
            ' requested.
            If PartHelper.CheckSecDatenexportWithMessage(part.Host, part) = False Then Return 'Aufgrund der fehlenden Berechtigung, keinen Export ausführen

            Try
                SavePartConfig(part)
                ' The pdf destination makes OnRequestPrinter ask for a save location and lets the
                ' user choose whether to open the file afterwards.
                part.Host.CreatePrintPreview(ExportDestination.pdf, part.Metadata.KeyValue, part.Metadata.ConfigurationId, part.Title, partType, chartImagePath, part.ServiceGuid.ToString)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        Public Overloads Shared Sub ToEmail(part As IPartControl, partType As Short)
            ' Forwards with an empty chart image path.
            ToEmail(part, partType, String.Empty)
        End Sub


        Public Overloads Shared Sub ToEmail(part As IPartControl, partType As Short, chartImagePath As String)

            If PartHelper.CheckSecDatenexportWithMessage(part.Host, part) = False Then Return 'Aufgrund der fehlenden Berechtigung, keinen Export ausführen

            Try
                SavePartConfig(part)
                ' The Email destination makes OnRequestPrinter write to the temp folder and
                ' OnRequestEmail hand that file to the host's mail function.
                part.Host.CreatePrintPreview(ExportDestination.Email, part.Metadata.KeyValue, part.Metadata.ConfigurationId, part.Title, partType, chartImagePath, part.ServiceGuid.ToString)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub


#End Region

#Region "Private Functions"


        ''' <summary> Lädt die Metadaten des Parts für den Export </summary>
        Private Sub LoadMetadata(ByVal partKey As String, ByVal partId As String, partServiceId As Guid)
            ' Daten für Export holen
            Dim service As BasePartService = ServiceManager.Current.GetService(Of BasePartService)(partServiceId)
            ' Without a service the method only logs, and _metadata, _requestParams and
            ' _specificAppContext keep their previous values.
            If service IsNot Nothing Then
                _specificAppContext = service.SpecificAppContext
                _requestParams = service.RequestParams
                _metadata = CType(service.Metadata, Part)

                ' Ad hoc filters must be attached to the metadata fields before the subclass reads
                ' the metadata for the export.
                SetAdhocFilters(_metadata, DirectCast(GetRequestParams(), ApplicationRequest).AdHocFilters)

                ' Named and drilldown parameters from the service replace those on the metadata
                ' object.
                _metadata.NamedParameters = service.NamedParameters
                _metadata.Drilldown = service.DrilldownParameters
            Else
                TraceLog.Logger.[Error]("Informationen zum Export nicht vorhanden.")
                Return
            End If
        End Sub

        ''' <summary>
        ''' Attaches each ad hoc filter to the first List or Chart field of the same name. Filters
        ''' with no matching field, and parts of any other type, leave the metadata unchanged. A
        ''' Nothing or empty filter collection does nothing.
        ''' </summary>
        Private Sub SetAdhocFilters(ByVal metadata As Part, ByVal filters As FieldFilters)
            If metadata Is Nothing Then Return
            If filters IsNot Nothing Then
                If filters.Count = 0 Then Return
                For Each fieldFilter In filters
                    Dim objField = fieldFilter
                    If TypeOf (metadata) Is ListPart Then
                        ' Field names are compared with the = operator, so a filter for "Amount"
                        ' does not reach a field named "amount" under the default binary
                        ' comparison.
                        Dim partField = (From p As ListPartField In DirectCast(metadata, ListPart).Fields Where p.Name = objField.FieldName).FirstOrDefault()
                        If partField IsNot Nothing Then partField.AdHocFilter = fieldFilter
                    ElseIf TypeOf (metadata) Is ChartPart Then
                        Dim partField = (From p As ChartPartField In DirectCast(metadata, ChartPart).Fields Where p.Name = objField.FieldName).FirstOrDefault()
                        If partField IsNot Nothing Then partField.AdHocFilter = fieldFilter
                    End If
                Next
            End If
        End Sub

        ''' <summary> Gibt die Spaltendefinitionen zurück. </summary>
        ''' <returns> Die Spaltendefinitionen. </returns>
        ''' <param name="forCsv"></param>
        Protected MustOverride Function GetExportMetadata(forCsv As Boolean) As ColumnDefinitions

        ''' <summary>
        ''' Subclass fills the rows, the optional totals table and whether a total line is shown;
        ''' all three arrive as Nothing or False.
        ''' </summary>
        Protected MustOverride Sub PrepareExportData(ByRef resultData As DataTable, ByRef resultTotals As DataTable, ByRef showTotalLine As Boolean)

        Protected MustOverride Function PrepareCsvData() As DataTable

        ''' <summary> Gibt das Exportobjekt zurück. </summary>
        ''' <returns> Das Exportobjekt. </returns>
        Private Function GetExportObject(ByVal title As String, ByVal pageNumberFormat As Short, Optional forCsv As Boolean = False) As IExportControl
            ' Settings come first because GetExportSettings also sets _title and _headline, which
            ' later drive GetFilename.
            Dim config As ExportSettings = GetExportSettings(title, pageNumberFormat)
            Dim metadata As ColumnDefinitions = GetExportMetadata(forCsv)

            Dim result As DataTable = Nothing
            Dim totals As DataTable = Nothing
            Dim showTotalLine As Boolean = False
            ' CSV output gets only the data table: no totals table and no total line.
            If forCsv Then
                result = PrepareCsvData()
            Else
                Me.PrepareExportData(result, totals, showTotalLine)
                metadata.ShowTotalLine = showTotalLine
                metadata.headlineTotals = My.Resources.Resources.Totals
            End If

            ' The row count is appended to the headline if there is one, otherwise to the report
            ' title. For example, 42 rows and a blank headline turn "Orders" into "Orders (42) ".
            ' Zero rows add nothing.
            If Not String.IsNullOrWhiteSpace(config.Headline) Then
                If result.Rows.Count > 0 Then
                    config.Headline = config.Headline & " (" & result.Rows.Count.ToString(Globalization.CultureInfo.InvariantCulture) & ") "
                End If
            Else
                If result.Rows.Count > 0 Then
                    config.Bericht = config.Bericht & " (" & result.Rows.Count.ToString(Globalization.CultureInfo.InvariantCulture) & ") "
                End If
            End If

            ' The new controller takes settings, column definitions, rows and totals as its only
            ' inputs.
            Dim exportControl As IExportControl = New ExportController With {
                .Configuration = config,
                .Metadata = metadata,
                .DataSource = result,
                .TotalsSource = totals
            }

            Return exportControl
        End Function

        ''' <summary> Gibt die Exporteinstellungen zurück. </summary>
        ''' <returns> Die Exporteinstellungen. </returns>
        Private Function GetExportSettings(ByVal partTitle As String, ByVal pageNumberFormat As Short) As ExportSettings

            ' Matches a parenthesised count with optional leading "> " pieces, such as "(42)" or
            ' "(> 100)", so counts already shown in titles are removed before a fresh count is
            ' appended.
            Const pattern As String = "\((\> )*\d+\)"
            Dim re As New Regex(pattern)

            Dim config As New ExportSettings()

            Dim service As BasePartService = ServiceManager.Current.GetService(Of BasePartService)(_partServiceId)
            ' A master part always sets the master title from this part; a detail part fills it
            ' only when it is still blank.
            If service.IsMaster Then
                service.MasterTitle = partTitle
            Else
                If String.IsNullOrWhiteSpace(service.MasterTitle) Then service.MasterTitle = partTitle
            End If

            ' Both values are reset on every call, so a search text or hint from an earlier export
            ' cannot carry over.
            _hasMoreDataHint = Nothing
            _fulltextSearch = Nothing
            If service.RequestParams IsNot Nothing AndAlso service.RequestParams.FilteredData IsNot Nothing Then
                If Not String.IsNullOrEmpty(service.RequestParams.FilteredData.ComfortFilter) Then
                    _fulltextSearch = service.RequestParams.FilteredData.ComfortFilter
                End If

                If service.RequestParams.FilteredData.HasMoreData Then
                    _hasMoreDataHint = My.Resources.Resources.NotAllDataRowsLoaded
                End If
            End If

            If Not String.IsNullOrWhiteSpace(service.MasterTitle) Then
                ' A literal "(...)" is removed instead of a count; otherwise only the first count
                ' match is looked up, and every occurrence of that exact text is removed. For
                ' example, "Orders (42)" becomes "Orders ".
                If service.MasterTitle.Contains("(...)") Then
                    service.MasterTitle = service.MasterTitle.Replace("(...)", "")
                Else
                    Dim match As System.Text.RegularExpressions.Match = re.Match(service.MasterTitle)
                    If match.Success Then
                        service.MasterTitle = service.MasterTitle.Replace(match.Value, "")
                    End If
                End If
            End If

            If Not String.IsNullOrWhiteSpace(service.DetailTitle) Then
                If service.DetailTitle.Contains("(...)") Then
                    service.DetailTitle = service.DetailTitle.Replace("(...)", "")
                Else
                    Dim match As System.Text.RegularExpressions.Match = re.Match(service.DetailTitle)
                    If match.Success Then
                        service.DetailTitle = service.DetailTitle.Replace(match.Value, "")
                    End If
                End If
            End If

            _title = service.MasterTitle
            ' For a detail part with a detail title, that title becomes the headline and the
            ' master title stays as the report title; otherwise there is no headline.
            If service.IsDetail AndAlso String.IsNullOrWhiteSpace(service.DetailTitle) = False Then
                _headline = service.DetailTitle
                Dim index As Integer

                ' The part title is stripped of its count so it can be located inside the
                ' headline.
                Dim partMatch As System.Text.RegularExpressions.Match = re.Match(partTitle)
                Dim partTitelString As String
                If partMatch.Success Then
                    partTitelString = partTitle.Replace(partMatch.Value, "")
                Else
                    partTitelString = partTitle
                End If

                index = _headline.IndexOf(partTitelString)
                ' A leading part of the headline is dropped when the part title begins with it.
                ' For example, headline "Ab Ab Details" and part title "Ab Details" give index 3
                ' and prefix "Ab ", so the headline becomes "Ab Details". Index 0 or 1 never
                ' trims.
                If index > 1 Then
                    Dim preDetailTitleString As String = _headline.Substring(0, index)
                    If partTitelString.StartsWith(preDetailTitleString) Then
                        _headline = Mid(_headline, index + 1)
                    End If
                End If
            Else
                _headline = Nothing
            End If

            ' If the host has no export settings, the returned config keeps its defaults,
            ' including an empty title and headline, and the cached printer name and open flag
            ' keep their previous values.
            If Me._host.ExportSettings IsNot Nothing Then
                With config
                    .IsSOOE = _host.AppInfo.IsSOOE
                    .CopyCount = CShort(_host.ExportSettings.CopyCount)
                    .Benutzer = _host.AppInfo.CurrentUser
                    .BenutzerDisplayName = _host.AppInfo.DisplayName

                    .Bericht = _title
                    .Headline = _headline
                    .FullTextSearch = _fulltextSearch
                    .HasMoreDataHint = _hasMoreDataHint

                    .PrinterName = _host.ExportSettings.PrinterName
                    .Fit2Height = _host.ExportSettings.Fit2Height
                    .FixedColumnWidths = _host.ExportSettings.UseFixedColumnWidths

                    .FontSize = _host.ExportSettings.FontSize

                    .HasAlternatingRows = _host.ExportSettings.HasAlternatingRows
                    .HasColumnLines = _host.ExportSettings.HasColumnLines
                    .HasRowLines = _host.ExportSettings.HasRowLines

                    .WerteListe = CType(_host.ExportSettings.ValueList, WertelistenType)

                    .Mandant = Me._host.AppInfo.MandantId
                    .MandantBezeichnung = Me._host.AppInfo.MandantName

                    .PageOrientation = CType(Me._host.ExportSettings.PageOrientation, Orientation)
                    .OpenFile = Me._host.ExportSettings.OpenFile

                    ' Format values 1 and 2 are cast to the enum; 0, negative values or anything
                    ' above 2 become Simple.
                    .PageNumberFormat = If(pageNumberFormat <= 0 OrElse pageNumberFormat > 2, Renlarex.Shared.ControlCenter.Export.PageNumberFormat.Simple, CType(pageNumberFormat, Renlarex.Shared.ControlCenter.Export.PageNumberFormat))
                End With
                'Gegen jitteriges Verhalten der ExportSettings die Einstellungen lokal zwischenspeichern
                _openPdfFile = Me._host.ExportSettings.OpenFile
                _printerName = Me._host.ExportSettings.PrinterName
            End If

            'Export-Konfiguration zurückgeben
            Return config

        End Function

        ''' <summary>
        ''' Defaults to Value. For CSV, dates become ShortDate; strings, calculated strings and
        ''' percent-or-value become Text; booleans become Boolean; currencies become Zahl; every
        ''' other type stays Value. For print, only plain strings change, to LongText.
        ''' </summary>
        Protected Function GetColumnType(ByVal field As FieldElement, ByVal forCsv As Boolean) As ColumnType
            Dim colType As ColumnType = ColumnType.Value
            If forCsv Then
                Select Case field.DataType
                    Case DataTypeExtended.Date
                        colType = ColumnType.ShortDate
                        Exit Select
                    Case DataTypeExtended.PercentOrValue, DataTypeExtended.CalculatedString, DataTypeExtended.String
                        colType = ColumnType.Text
                        Exit Select
                    Case DataTypeExtended.Boolean
                        colType = ColumnType.Boolean
                        Exit Select
                    Case DataTypeExtended.Currency, DataTypeExtended.CalculatedCurrency
                        colType = ColumnType.Zahl
                        Exit Select
                    Case DataTypeExtended.Time, DataTypeExtended.UnitScaling, DataTypeExtended.CalculatedInteger, DataTypeExtended.Integer, DataTypeExtended.CalculatedFloat, DataTypeExtended.Float, DataTypeExtended.DateTime, DataTypeExtended.CalculatedDateTime, DataTypeExtended.PureDate
                End Select
            Else
                If field.DataType = DataTypeExtended.String Then
                    colType = ColumnType.LongText
                End If
            End If

            Return colType
        End Function

#End Region

#Region "internal CommandFunctions"

        ''' <summary>
        ''' Nothing is ignored, so callers need no null check before saving.
        ''' </summary>
        Private Shared Sub SavePartConfig(ByVal part As IPartControl)
            If part Is Nothing Then
                Return
            End If
            part.SaveConfiguration()
        End Sub

#End Region

#Region "private PartExport-Commands"

        ''' <summary> Schließt die Druckvorschau. </summary>
        Private Sub ClosePreview()
            _host.ClosePrintPreview()
        End Sub

        ''' <summary> Überprüft die vorhandenen Fonts </summary>
        Private Sub CheckForFonts()
            TraceLog.Logger.LogVerbose("PartExport - CheckForFonts...")

            ' Fonts are copied only for terminal server clients; any failure during copying is
            ' logged here and the export continues.
            If _host.AppInfo.IsTerminalServerClient Then
                TraceLog.Logger.LogVerbose("Druck auf einem WTS.")
                Try
                    Dim fonts() As String = New String() {"arial.ttf", "arialbd.ttf"}

                    CopyFonts(fonts)
                Catch ex As Exception
                    TraceLog.Logger.LogError(ex)
                End Try
            End If

        End Sub

        ''' <summary> Kopiert die Fonts aus dem Systemverzeichnis in das Userverzeichnis </summary>
        ''' <param name="fonts">Schriftnamen</param>
        Private Sub CopyFonts(ByVal fonts() As String)
            ' Each font is copied from the Windows Fonts folder next to the system directory into
            ' the export tool's font path, only if it is not there yet. An existing file is never
            ' overwritten.
            If fonts IsNot Nothing AndAlso fonts.Length > 0 Then
                For Each font As String In fonts
                    Dim UsersFontPath As String = IO.Path.Combine(Global.Renlarex.Shared.ControlCenter.Export.Tools.GetFontPath, font)
                    TraceLog.Logger.LogVerbose("UsersFontPath = {0}", UsersFontPath)
                    If Not IO.File.Exists(UsersFontPath) Then
                        TraceLog.Logger.LogVerbose("Die Datei existiert nicht. Versuche zu kopieren...")
                        Dim SystemFontPath As String = IO.Path.Combine(Environment.SystemDirectory, "..\Fonts\" & font)
                        TraceLog.Logger.LogVerbose("SystemFontPath = {0}", SystemFontPath)
                        ' A missing source file makes File.Copy throw, which ends the loop and is
                        ' caught in CheckForFonts.
                        IO.File.Copy(SystemFontPath, UsersFontPath)
                        If IO.File.Exists(UsersFontPath) Then
                            TraceLog.Logger.LogVerbose("Der Kopiervorgang war erfolgreich.")
                        End If
                    Else
                        TraceLog.Logger.LogVerbose("Die Datei existiert bereits.")
                    End If
                Next
            End If
        End Sub

        ''' <summary> Ermittelt den Dateinamen anhand des Namens von _headline oder _title. </summary>
        ''' <returns> Der Dateiname. </returns>
        Private Function GetFilename() As String
            ' The headline wins whenever it is not Nothing, even if it is blank; a blank result
            ' falls back to the localized default document name.
            Dim filename As String = If(_headline, _title).Trim()
            If String.IsNullOrEmpty(filename) Then
                Return My.Resources.Resources.Document
            End If

            ' Each character that is invalid in file names becomes an underscore, so "Sales:
            ' North" turns into "Sales_ North".
            For Each c As Char In Path.GetInvalidFileNameChars()
                filename = filename.Replace(c, "_")
            Next

            Return filename
        End Function
#End Region

#Region "Events"

        ''' <summary>
        ''' For CSV exports only a fault triggers the message; the fault is logged as critical and
        ''' the user is warned that the file may be incomplete.
        ''' </summary>
        Private Sub OnErrorOccuredCsv(ByVal sender As Object, ByVal e As ErrorArgs)
            Dim message As String = ""

            If e.Fault IsNot Nothing Then
                TraceLog.Logger.LogCritical(e.Fault)
                _host.ShowCustomMessageBox(_parentControl, "Es ist ein Fehler aufgetreten. Der Export ist eventuell nicht vollständig.", MessageType.Fehler, "Fehler beim Export", "", "", False, True)
            End If


        End Sub

        Private Sub OnErrorOccured(ByVal sender As Object, ByVal e As ErrorArgs)
            Dim message As String = ""

            If e.Fault IsNot Nothing Then
                TraceLog.Logger.LogCritical(e.Fault)
                message = e.Fault.Message
            End If

            ' A critical error replaces the fault text with a printer error message for the cached
            ' printer name.
            If e.Critical Then
                message = My.Resources.Resources.PrintingErrorFormat(_printerName)
            End If

            ' Nothing is shown when there is neither a fault nor a critical flag.
            If Not String.IsNullOrEmpty(message) Then
                _host.ShowCustomMessageBox(_parentControl, message, MessageType.Information, "", "", "", False, True)
            End If
        End Sub

        ''' <summary>
        ''' Settings changed in the preview go back to the host's print and export settings (the
        ''' reverse of GetExportSettings), so the next export starts from them.
        ''' </summary>
        Private Sub OnConfigurationChanged(ByVal sender As Object, ByVal e As ConfigurationChangedArgs)
            If e Is Nothing OrElse e.Settings Is Nothing OrElse Me._host.ExportSettings Is Nothing Then Return
            With Me._host.ExportSettings
                .CopyCount = e.Settings.CopyCount
                .PrinterName = e.Settings.PrinterName
                .Fit2Height = e.Settings.Fit2Height
                .UseFixedColumnWidths = e.Settings.FixedColumnWidths
                .FontSize = e.Settings.FontSize
                .HasAlternatingRows = e.Settings.HasAlternatingRows
                .HasColumnLines = e.Settings.HasColumnLines
                .HasRowLines = e.Settings.HasRowLines
                .ValueList = CShort(e.Settings.WerteListe)
                .PageOrientation = CShort(e.Settings.PageOrientation)
                .OpenFile = e.Settings.OpenFile
            End With
            ' The cached copies are updated as well, so later printer requests and error messages
            ' use the values chosen in the preview.
            _openPdfFile = e.Settings.OpenFile
            _printerName = e.Settings.PrinterName
        End Sub

        Private Sub OnStartedPrinting(ByVal sender As Object, ByVal e As EventArgs)
            TraceLog.Logger.LogVerbose("PartExport - StartedPrinting ...")
            ' E-mail exports keep the preview open here, because OnRequestEmail closes it after
            ' handing the file to the mail function.
            Select Case _exportMode
                Case ExportDestination.Email
                Case Else
                    ClosePreview()
            End Select
        End Sub

        Private Sub OnRequestEmail(ByVal sender As Object, ByVal e As RequestArgs)
            TraceLog.Logger.LogVerbose("PartExport - RequestEmail ...")
            Try
                ' The preview is closed in Finally, whether or not sending the mail throws.
                _host.SendPdfToMail(e.FileName)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            Finally
                ClosePreview()
            End Try
        End Sub

        Private Sub OnRequestPrinter(ByVal sender As Object, ByVal e As RequestArgs)
            TraceLog.Logger.LogVerbose("PartExport - RequestPrinter ...")
            Try
                Dim filename As String = GetFilename()
                ' E-mail exports write to the user's temp folder; other modes start from the bare
                ' derived file name.
                e.FileName = If(_exportMode = ExportDestination.Email, Path.Combine(Path.GetTempPath(), filename), filename)

                If _exportMode = ExportDestination.pdf Then
                    ' For PDF the user picks the target; cancelling returns an empty name and the
                    ' method exits without setting a printer name.
                    e.FileName = _host.ShowSaveFileDialog(My.Resources.Resources.ExportToPdf, "*.pdf", My.Resources.Resources.PdfFiles & " (*.pdf)|*.pdf", e.FileName)
                    If String.IsNullOrEmpty(e.FileName) Then
                        Return
                    End If
                End If
                ' Opening the file afterwards is requested only for PDF exports, and only when the
                ' cached open flag is set.
                Dim printerName As String = _host.InitializePdfPrinter(e.FileName, _title, _openPdfFile AndAlso _exportMode = ExportDestination.pdf)

                ' The printer name is set only when the host returns one; otherwise the failure is
                ' only logged.
                If Not String.IsNullOrEmpty(printerName) Then
                    e.PrinterName = printerName
                    TraceLog.Logger.LogVerbose("File to Print = {0}", e.FileName)
                Else
                    TraceLog.Logger.[Error]("Es konnte kein PDF-XChange-Treiber ermittelt werden.")
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Runs when the question box changes state. Only the first button, Yes, opens the file
        ''' through the host's application function with the chosen path. The box is always closed
        ''' and the host reactivated, matching the DeactivateBeforeLightBox call made before it
        ''' opened.
        ''' </summary>
        Private Sub OnRequestCSVFileNameMsgBoxOnClose(ByVal reqArgs As RequestArgs, ByVal msgBoxViewModel As CustomMessageBoxViewModel, ByVal state As StateChangedEventArgs.CustomMessageBoxState)
            If state = StateChangedEventArgs.CustomMessageBoxState.Button1 Then
                Dim str As String = String.Format(Globalization.CultureInfo.InvariantCulture, "gbShowFile(""{0}"")", reqArgs.FileName)
                _host.CallApplicationFunction(str, Me)
            End If
            msgBoxViewModel.Close()
            _host.ActivateAfterLightBox()
        End Sub

        Private Sub OnRequestCSVFileName(ByVal sender As Object, ByVal e As RequestArgs)
            TraceLog.Logger.LogVerbose("PartExport - RequestPrinter ...")
            ' The file name comes from GetFilename and the user can change it; cancelling leaves
            ' it empty and skips the question.
            e.FileName = _host.ShowSaveFileDialog(My.Resources.Resources.ExportToCsv, "*.csv", My.Resources.Resources.CsvFiles & " (*.csv)|*.csv", GetFilename())
            TraceLog.Logger.LogVerbose("FileName = {0}", e.FileName)

            'Abfrage, ob Datei geöffnet werden soll
            If Not String.IsNullOrEmpty(e.FileName) Then
                _host.DeactivateBeforeLightBox()
                Dim state = _host.ShowCustomMessageBox(_parentControl, My.Resources.Resources.OpenFileImmediately, MessageType.Frage, My.Resources.Resources.Question, My.Resources.Resources.Yes, My.Resources.Resources.No, False, True)
                ' The answer arrives later through StateChanged; the lambda captures the request
                ' arguments so the close handler still knows the file name.
                AddHandler state.StateChanged, Sub(s, a) OnRequestCSVFileNameMsgBoxOnClose(e, DirectCast(s, CustomMessageBoxViewModel), a.State)
            End If
        End Sub
#End Region

    End Class

End Namespace
