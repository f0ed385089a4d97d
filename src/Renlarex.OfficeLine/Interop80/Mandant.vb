Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Shared
Imports Renlarex.OfficeLine.Shared.Customizing
Imports Renlarex.Licensing.OfficeLine
Imports OlMandant = Renlarex.OfficeLine.Engine.Mandant

Namespace Interop80

<ProgId("OLSysIInterop80.Mandant"), Guid("d1239bcb-37e1-46c8-9e96-b8e6d5afcbf1"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._Mandant))>
Partial Public Class Mandant
    Implements OLSysIInterop80.Mandant
    ''' <summary>
    ''' Cached wrappers handed out by the matching properties. COM clients get the same instance on
    ''' repeated reads until the engine side turns Nothing.
    ''' </summary>
    Private _realMandant As OlMandant
    Private _externalDeviceCollection As OLDataSourceCollection
    Private _externalData As OLDataSource
    Private _externalAppData As OLDataSource
    Private _externalGlobalData As OLDataSource
    Private _externalSecurity As OLSecurity
    Private _externalLicense As License
    Private _externalServer As ServerMandant
    Private _externalServerGlobal As ServerMandant
    ''' <summary>
    ''' Only the Friend constructor sets this. Instances made through the public constructor report
    ''' hWnd 0.
    ''' </summary>
    Private _hwnd As Integer

    ''' <summary>
    ''' Kapselung des echten Mandanten
    ''' </summary>
    ''' <param name="realMandant"></param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal realMandant As OlMandant, ByVal hwnd As Integer)
        _realMandant = realMandant
        _hwnd = hwnd
    End Sub

    ''' <summary>
    ''' Leaves hWnd at 0.
    ''' </summary>
    Public Sub New(ByVal realMandant As OlMandant)
        _realMandant = realMandant
    End Sub

    ''' <summary>
    ''' Hidden from COM so add-ons cannot reach the engine object directly. .NET callers use it to
    ''' unwrap this wrapper.
    ''' </summary>
    <ComVisible(False)>
    Public ReadOnly Property GetRealObject As OlMandant
        Get
            Return _realMandant
        End Get
    End Property

    Public Property oParameterBag As OLSysIInterop80.ParameterBag Implements OLSysIInterop80.Mandant.oParameterBag
        Get
            ' A new wrapper is built on every read, so two reads never give the same COM object,
            ' though both wrap the engine's bag.
            Return New ParameterBag(_realMandant.ParameterBag)
        End Get

        Set(ByVal value As OLSysIInterop80.ParameterBag)
            ' The value must be a ParameterBag built by this interop layer. Any other
            ' implementation of the interface fails the DirectCast.
            Dim newBag = DirectCast(value, ParameterBag).GetRealObject
            ' The bag the engine currently holds is emptied before it is replaced by a different
            ' bag, so anyone still holding the old bag sees it empty afterwards.
            If newBag IsNot _realMandant.ParameterBag Then _realMandant.ParameterBag.Clear()
            _realMandant.ParameterBag = newBag
        End Set
    End Property

    Public ReadOnly Property sCountry As String Implements OLSysIInterop80.Mandant.sCountry
        Get
            ' Maps the numeric country id to its code string. nCountry returns the raw id.
            Return CommonConstants.Laenderkennzeichen(_realMandant.CountryId)
        End Get
    End Property

    Public Function sTranslation(ByVal sLanguage As String, ByVal sExpression As String) As String Implements OLSysIInterop80.Mandant.sTranslation
        ' Every string that arrives over COM goes through HandleString before it is used. New
        ' string parameters should keep this step.
        COMInteropHelper.HandleString(sLanguage)
        COMInteropHelper.HandleString(sExpression)
        Return _realMandant.TranslationService.GetTranslation(sLanguage, sExpression)
    End Function

    Public ReadOnly Property hWnd As Integer Implements OLSysIInterop80.Mandant.hWnd
        Get
            Return _hwnd
        End Get
    End Property

    Public Function bAppLicenced(ByVal sAppName As String) As Boolean Implements OLSysIInterop80.Mandant.bAppLicenced
        COMInteropHelper.HandleString(sAppName)
        ' Licensing is asked through the global LicenseService and not through this mandant's
        ' oLicense.
        Return LicenseService.LicenseInfo.IsApplicationLicensed(ApplicationToken.FromName(sAppName))
    End Function

    ''' <summary>
    ''' Preload aller notwendigen Parameter 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Preload() Implements OLSysIInterop80.Mandant.Preload
        'Alle Parameter werden neu geladen 
        _realMandant.Preload()
    End Sub

    Public Sub Reset() Implements OLSysIInterop80.Mandant.Reset
        _realMandant.Reset()
    End Sub

    Public Function lGetTan(ByVal sTable As String, Optional ByVal nIncrement As Integer = 1) As Integer Implements OLSysIInterop80.Mandant.lGetTan
        COMInteropHelper.HandleString(sTable)
        ' CShort throws an OverflowException for increments outside -32768 to 32767. The mandant
        ' id is always added, so callers pass only the table name.
        Return _realMandant.MainDevice.GetTan(sTable, _realMandant.Id, CShort(nIncrement))
    End Function

    Public Function vntProperty(ByVal hProperty As Integer,
                                Optional ByVal vntDefault As Object = Nothing,
                                Optional ByVal nFiscalyear As Short = 0,
                                Optional ByVal lAttribs As Integer = 0,
                                Optional ByVal bAllUsers As Boolean = True,
                                Optional ByVal sPartnerId As String = "*") As Object Implements OLSysIInterop80.Mandant.vntProperty
        ' A missing default is normalized here with DBNull.Value as the fallback before it reaches
        ' the property manager.
        COMInteropHelper.HandleOptional(vntDefault, DBNull.Value)
        COMInteropHelper.HandleString(sPartnerId)
        Return _realMandant.PropertyManager.GetValue(hProperty, vntDefault, nFiscalyear, sPartnerId, bAllUsers)
    End Function

    Public Function bUpdateProperty(ByVal hProperty As Integer,
                                    ByVal vntValue As Object,
                                    ByVal nType As Integer,
                                    Optional ByVal sDescription As String = "",
                                    Optional ByVal nFiscalyear As Short = 0,
                                    Optional ByVal bCached As Boolean = False,
                                    Optional ByVal lAttribs As Integer = 0,
                                    Optional ByVal bAllUsers As Boolean = True,
                                    Optional ByVal sPartnerId As String = "*") As Boolean Implements OLSysIInterop80.Mandant.bUpdateProperty
        COMInteropHelper.HandleString(sDescription)
        Return _realMandant.PropertyManager.UpdateProperty(hProperty, vntValue, nType, sDescription, nFiscalyear, sPartnerId, bCached, lAttribs, bAllUsers)
    End Function

    Public Function colUserProperties(ByVal sClass As String) As OLSysIInterop80.UserPropertyCollection Implements OLSysIInterop80.Mandant.colUserProperties
        COMInteropHelper.HandleString(sClass)

        'Collection erzeugen 
        Dim colProperties As UserDefinedFieldCollection = _realMandant.UserDefinedFieldManager.GetUserDefinedFields(sClass)

        'Fehlerbehandlung 
        If colProperties Is Nothing Then Return Nothing

        'Collection erzeugen 
        Return New UserPropertyCollection(colProperties)
    End Function

    Public ReadOnly Property nCountry As Short Implements OLSysIInterop80.Mandant.nCountry
        Get
            Return _realMandant.CountryId
        End Get
    End Property

    Public ReadOnly Property nId As Short Implements OLSysIInterop80.Mandant.nId
        Get
            Return _realMandant.Id
        End Get
    End Property

    ''' <summary>
    ''' Die Fehlercollection des Mandanten
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property oErrors As OLSysIInterop80.ErrorCollection Implements OLSysIInterop80.Mandant.oErrors
        Get
            ' The wrapper is created once and reused while the engine reports an object. When the
            ' engine reports Nothing, the cache is dropped, so the next non-null state gets a
            ' fresh wrapper. The other cached properties below follow the same pattern.
            If _realMandant.ApplicationStateInfo Is Nothing Then
                _externalErrorCollection = Nothing
                Return Nothing
            End If
            If _externalErrorCollection Is Nothing Then
                _externalErrorCollection = New ErrorCollection(_realMandant.ApplicationStateInfo)
            End If
            Return _externalErrorCollection
        End Get
    End Property

    ''' <summary>
    ''' Erzeugen einer Universal-Adresse
    ''' </summary>
    ''' <param name="hHandle">Der Verweis auf das Objekt, mit dem die Adresse verknüpft werden soll</param>
    ''' <param name="nType">Auflistung der unterschiedlichen Typen zu hHandle (Siehe Konstanten im COM-Objekt)</param>
    ''' <param name="sKey">Selektionsschlüssel zum Laden der Adresse </param>
    ''' <param name="sFunction">Funktionskennzeichen zum Laden der Adresse</param>
    ''' <returns>Die neue, oder geladene Adresse</returns>
    ''' <remarks></remarks>
    Public Function oCreateAdresse(Optional ByVal hHandle As Integer = 0, Optional ByVal nType As Short = 0, Optional ByVal sKey As String = "", Optional ByVal sFunction As String = "*") As OLSysIInterop80.Adresse Implements OLSysIInterop80.Mandant.oCreateAdresse
        COMInteropHelper.HandleString(sKey)
        COMInteropHelper.HandleString(sFunction)
        ' The address wrapper also receives the manager, which it needs for its own later calls.
        Return New Adresse(_realMandant.AdressManager.CreateAdresse(hHandle, nType, sKey, sFunction), _realMandant.AdressManager)
    End Function

    ''' <summary>
    ''' Formatierung einer Adresse als Unterstützung für das Datafield.
    ''' </summary>
    ''' <param name="nRows">Die Anzahl der möglichen Zeilen als Ausgabeformat</param>
    ''' <param name="vntAnrede">Die Anrede</param>
    ''' <param name="vntName1">Der Name 1</param>
    ''' <param name="vntName2">Der Name 2</param>
    ''' <param name="vntZusatz">Der Zusatz</param>
    ''' <param name="vntStrasse">Die Straße</param>
    ''' <param name="vntLand">Das Land</param>
    ''' <param name="vntPlz">Die Postleitzahl</param>
    ''' <param name="vntOrt">Der Ort</param>
    ''' <returns>Den formatierten Text</returns>
    ''' <remarks></remarks>
    Public Function sAdresseFormat(ByVal nRows As Short, _
                             Optional ByVal vntAnrede As Object = Nothing, _
                             Optional ByVal vntName1 As Object = Nothing, _
                             Optional ByVal vntName2 As Object = Nothing, _
                             Optional ByVal vntZusatz As Object = Nothing, _
                             Optional ByVal vntStrasse As Object = Nothing, _
                             Optional ByVal vntLand As Object = Nothing, _
                             Optional ByVal vntPlz As Object = Nothing, _
                             Optional ByVal vntOrt As Object = Nothing) As String Implements OLSysIInterop80.Mandant.sAdresseFormat
        ' Each optional part is normalized first, because CStr below needs a value it can convert.
        ' CStr turns Nothing into an empty string.
        COMInteropHelper.HandleOptional(vntAnrede)
        COMInteropHelper.HandleOptional(vntName1)
        COMInteropHelper.HandleOptional(vntName2)
        COMInteropHelper.HandleOptional(vntZusatz)
        COMInteropHelper.HandleOptional(vntStrasse)
        COMInteropHelper.HandleOptional(vntLand)
        COMInteropHelper.HandleOptional(vntPlz)
        COMInteropHelper.HandleOptional(vntOrt)
        'Angefordertes Service aufrufen 
        Return _realMandant.AdressManager.AdressFormatter.Format(nRows, CStr(vntAnrede), CStr(vntName1), CStr(vntName2), CStr(vntZusatz), _
                                    CStr(vntStrasse), CStr(vntLand), CStr(vntPlz), CStr(vntOrt))
    End Function

    Public Function lUserID(ByVal sUser As String, Optional ByRef sUsers As String = "") As Integer Implements OLSysIInterop80.Mandant.lUserID
        COMInteropHelper.HandleString(sUser)
        COMInteropHelper.HandleString(sUsers)
        ' Both strings are normalized, including the ByRef user list.
        Return _realMandant.UserIdManager.GetUserId(sUser, sUsers)
    End Function

    ''' <summary>
    ''' Erzeugen eines COM-Objektes
    ''' </summary>
    ''' <param name="sClass"></param>
    ''' <param name="sLibrary"></param>
    ''' <returns>Das neue, initialisierte Objekt</returns>
    ''' <remarks></remarks>

    Public Function oCreateService(ByVal sClass As String, ByVal sLibrary As String) As Object Implements OLSysIInterop80.Mandant.oCreateService
        COMInteropHelper.HandleString(sClass)
        COMInteropHelper.HandleString(sLibrary)

        'Objekt erzeugen
        Dim oApp As Object
        Dim oType As Type
        ' Every failure returns Nothing and the exception is dropped: an unknown ProgID, a missing
        ' Create member, or Create throwing. Callers have to test the result for Nothing. An
        ' object whose Create failed is not returned.
        Try
            'CreateInstance führt kein initialize aus ! !!
            oType = Type.GetTypeFromProgID(sLibrary & "80." & sClass)
            oApp = Activator.CreateInstance(oType)
            ' IgnoreCase lets the add-on spell Create in any casing. OptionalParamBinding lets a
            ' Create with further optional parameters still bind to the single argument.
            oType.InvokeMember("Create", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.OptionalParamBinding, Nothing, oApp, New Object() {Me}, System.Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
            'Initialisierung
            oApp = Nothing
        End Try

        Return oApp
    End Function

    Public Function oInputMask(ByVal hProperty As Integer) As OLSysIInterop80.InputMask Implements OLSysIInterop80.Mandant.oInputMask
        ' The engine input mask is wrapped without a Nothing check.
        Return New InputMask(_realMandant.GetInputMask(hProperty))
    End Function

    Public Function oCreateTask(ByVal sClass As String, ByVal sLibrary As String) As OLSysIInterop80.Task Implements OLSysIInterop80.Mandant.oCreateTask
        COMInteropHelper.HandleString(sClass)
        COMInteropHelper.HandleString(sLibrary)
        ' The ProgID is built the same way as in oCreateService, for example "OLFoo80.Bar".
        Return New Task(Me, sLibrary & "80." & sClass)
    End Function

    Public Function oCreateManagedTask(ByVal sType As String, ByVal sAssemblyString As String) As OLSysIInterop80.Task Implements OLSysIInterop80.Mandant.oCreateManagedTask
        COMInteropHelper.HandleString(sType)
        COMInteropHelper.HandleString(sAssemblyString)
        ' A managed task is created by the engine from a type name and an assembly string, unlike
        ' the COM task above, which takes only a ProgID.
        Return New Task(Me, DirectCast(_realMandant.CreateTask(sType, sAssemblyString), TaskBase), True)
    End Function

    Public Sub Dispose() Implements OLSysIInterop80.Mandant.Dispose
        ' Disposes the engine mandant. Wrappers already cached in this object still reference it
        ' afterwards.
        _realMandant.Dispose()
    End Sub

    ''' <summary>
    ''' Anlage eines Geschäftsjahres
    ''' </summary>
    ''' <param name="nJahr">Das Geschäftsjahr in Form einer Jahreszahl</param>
    ''' <param name="dtBeginn">Das Beginndatum des Geschäftsjahres</param>
    ''' <param name="nOperativ">Anzahl der operativen Perioden</param>
    ''' <param name="nAbschluss">Anzahl der Jahresabschlußperioden</param>
    ''' <param name="nGesperrt"> Anzahl der gesperrten Perioden</param>
    ''' <param name="sGJName">Der Name des Geschäftsjahres</param>
    ''' <param name="nSteuerart">Die Steuerart</param>
    ''' <param name="nAfA">bAfa_Mit_WBKonto_anlegen:
    '''       Es gibt folgenden Wert:
    '''       0: AfA ohne direkte Abschreibung
    '''       1: AfA mit direkter Abschreibung
    '''       2: AfA mit Korrekturwert
    '''       3: AfA mit ertragswirksamen Wertberichtigungskonten
    '''       4: AfA mit Korrekturwert inkl. ertragswirksamem Wertberichtigungskonten </param>
    ''' <param name="bEuroumstellung">Euroumstellung ?</param>
    ''' <returns>OK, wenn Anlage erfolgreich</returns>
    ''' <remarks></remarks>
    Public Function oCreatePeriodenanlage(ByVal nJahr As Short, ByVal dtBeginn As Date, ByVal nOperativ As Short, ByVal nAbschluss As Short, _
                                         Optional ByVal nGesperrt As Short = 0, Optional ByVal sGJName As String = "", _
                                         Optional ByVal nSteuerart As Short = -1, _
                                         Optional ByVal nAfA As Short = -1, _
                                         Optional ByVal bEuroumstellung As Boolean = False) As OLSysIInterop80.Task Implements OLSysIInterop80.Mandant.oCreatePeriodenanlage
        COMInteropHelper.HandleString(sGJName)
        ' This only builds and configures the task. The returned Task wraps it. The defaults -1
        ' for nSteuerart and nAfA are passed on unchanged.
        Dim task As New Renlarex.OfficeLine.Engine.Tasks.GesamtPeriodenanlageTask(_realMandant)
        With task
            .Jahr = nJahr
            .BeginnDatum = dtBeginn
            .AnzahlOperativePerioden = nOperativ
            .AnzahlAbschlussPerioden = nAbschluss
            .AnzahlGesperrtePerioden = nGesperrt
            .GeschaeftsjahrName = sGJName
            .SteuerArt = nSteuerart
            .AfaWertberichtigungskontenVerwenden = nAfA
            .IsEuroumstellung = bEuroumstellung
        End With
        Return New Task(Me, task, False)
    End Function

    ''' <summary>
    ''' Anlage eines Planungsjahres
    ''' </summary>
    ''' <param name="nPlanungsjahreAlt">Anzahl der Planungsjahre</param>
    ''' <returns>OK, wenn Anlage erfolgreich</returns>
    ''' <remarks></remarks>
    Public Function oCreatePeriodenanlagePlanung(ByVal nPlanungsjahreAlt As Short, ByVal nPlanungsjahreNeu As Short) As OLSysIInterop80.Task Implements OLSysIInterop80.Mandant.oCreatePeriodenanlagePlanung
        ' Configured through an object initializer. Like the fiscal year task, it is only wrapped
        ' here.
        Dim task As New Tasks.PlanungPeriodenanlageTask(_realMandant) With {.PlanungsjahreAlt = nPlanungsjahreAlt, .PlanungsjahreNeu = nPlanungsjahreNeu}
        Return New Task(Me, task, False)
    End Function

    ''' <summary>
    ''' Neuen Eintrag in der Funktionshistorie erstellen
    ''' </summary>
    ''' <param name="applicationId">Für die Protokollierung vergebene ApplicationId</param>
    ''' <param name="caption">Bezeichnung (i.d.R. Bezeichnung des Menüpukts, bspw. "Kostenstellen")</param>
    ''' <param name="expression">Basic-Code, mit dem die Funktion ausgeführt werden würde, oder Klartext.</param>
    ''' <param name="details">Optionale weitergehende Beschreibung</param>
    ''' <returns>Boolean Ob der Eintrag erfolgreich geschrieben wurde.</returns>
    Public Function bCreateFunctionHistoryEntry(ByVal applicationId As String, ByVal origin As Short, ByVal caption As String, ByVal expression As String, ByVal details As String) As Boolean Implements OLSysIInterop80.Mandant.bCreateFunctionHistoryEntry
        COMInteropHelper.HandleString(applicationId)
        COMInteropHelper.HandleString(caption)
        COMInteropHelper.HandleString(expression)
        COMInteropHelper.HandleString(details)
        Return _realMandant.CreateFunctionHistoryEntry(applicationId, origin, caption, expression, details)
    End Function

    ''' <summary>
    ''' Neuen Protokolleintrag für das Öffnen von Klassen erstellen
    ''' </summary>
    ''' <param name="applicationId">Für die Protokollierung vergebene ApplicationId</param>
    ''' <param name="className">Fachliche Bezeichnung</param>
    ''' <param name="key">Der eindeutige Schlüssel der Entität, die geöffnet wird.</param>

    Public Function bCreateClassHistoryEntry(ByVal applicationId As String, ByVal className As String, ByVal key As String) As Boolean Implements OLSysIInterop80.Mandant.bCreateClassHistoryEntry
        COMInteropHelper.HandleString(applicationId)
        COMInteropHelper.HandleString(className)
        COMInteropHelper.HandleString(key)
        Return _realMandant.CreateClassHistoryEntry(applicationId, className, key)
    End Function

    ''' <summary>
    ''' Collection der im Mandant bekannten Anwender
    ''' </summary>
    Public ReadOnly Property oHistoricalUsers As OLSysIInterop80.HistUserCollection Implements OLSysIInterop80.Mandant.oHistoricalUsers
        Get
            Return New HistoricalUserCollection(_realMandant.HistoricalUsers)
        End Get
    End Property

    Public Function oCreateMandantIndepententSemaphore(sName As String, sAtom As String, nMode As OLSysIInterop80.SemaphoreEnum) As OLSysIInterop80.Semaphore Implements OLSysIInterop80.Mandant.oCreateMandantIndepententSemaphore
        COMInteropHelper.HandleString(sName)
        COMInteropHelper.HandleString(sAtom)
        ' The returned Semaphore wraps the engine lock. Give it back through ReleaseLock on this
        ' same mandant.
        Return New Semaphore(_realMandant.AquireMandantIndependentLock(sName, sAtom, nMode))
    End Function

    Public Sub ReleaseLock(oSemaphore As OLSysIInterop80.Semaphore) Implements OLSysIInterop80.Mandant.ReleaseLock
        ' Nothing is ignored, so a release without a lock is harmless.
        If oSemaphore Is Nothing Then Return
        ' Only Semaphores created by this interop layer can be released. Others fail the
        ' DirectCast.
        _realMandant.ReleaseLock(DirectCast(oSemaphore, Semaphore).GetRealObject)
    End Sub

    ''' <summary>
    ''' Server Version des Mandanten
    ''' </summary>
    Public ReadOnly Property oServer As OLSysIInterop80.ServerMandant Implements OLSysIInterop80.Mandant.oServer
        Get
            If _realMandant.MultiUserServiceMain Is Nothing Then
                _externalServer = Nothing
                Return Nothing
            End If
            ' The engine object must be a MultiUserContext, otherwise the DirectCast throws an
            ' InvalidCastException. The same rule applies to oGlobalServer.
            If _externalServer Is Nothing Then _externalServer = New ServerMandant(DirectCast(_realMandant.MultiUserServiceMain, Renlarex.MultiUser.OfficeLine.MultiUserContext))
            Return _externalServer
        End Get
    End Property


    ''' <summary>
    ''' Globale Server Version des Mandanten
    ''' </summary>
    Public ReadOnly Property oGlobalServer As OLSysIInterop80.ServerMandant Implements OLSysIInterop80.Mandant.oGlobalServer
        Get
            If _realMandant.MultiUserServiceGlobal Is Nothing Then
                _externalServerGlobal = Nothing
                Return Nothing
            End If
            If _externalServerGlobal Is Nothing Then _externalServerGlobal = New ServerMandant(DirectCast(_realMandant.MultiUserServiceGlobal, Renlarex.MultiUser.OfficeLine.MultiUserContext))
            Return _externalServerGlobal
        End Get
    End Property


    ''' <summary>
    ''' Die Lizenz des Mandanten 
    ''' </summary>
    ''' <returns>Die Lizenz des Mandanten </returns>
    ''' <remarks></remarks>
    Public ReadOnly Property oLicense As OLSysIInterop80.License Implements OLSysIInterop80.Mandant.oLicense
        Get

            If _realMandant.License Is Nothing Then
                _externalLicense = Nothing
                Return Nothing
            End If

            'Das Lizenzobjekt wird bei Bedarf gestartet
            If _externalLicense Is Nothing Then _externalLicense = New License(_realMandant.License)

            Return _externalLicense

        End Get
    End Property

    ''' <summary>
    ''' Objekt zum Einlesen der Sicherheit
    ''' </summary>
    Public ReadOnly Property oSecurity As OLSysIInterop80.OLSecurity Implements OLSysIInterop80.Mandant.oSecurity
        Get
            If _realMandant.Security Is Nothing Then
                _externalSecurity = Nothing
                Return Nothing
            End If
            If _externalSecurity Is Nothing Then _externalSecurity = New OLSecurity(_realMandant.Security)
            Return _externalSecurity
        End Get
    End Property

    ''' <summary>
    ''' Benutzerverwaltung 
    ''' </summary>
    ''' <value>Die Benutzerverwaltung</value>
    Public ReadOnly Property oBenutzer As OLSysIInterop80.Benutzer Implements OLSysIInterop80.Mandant.oBenutzer
        Get
            ' Not cached: each read returns a new wrapper. The same holds for oHistoricalUsers and
            ' the period collections.
            Return New Benutzer(_realMandant.Benutzer)
        End Get
    End Property

    ''' <summary>
    ''' Collection der aktuell geöffneten Devices
    ''' </summary>
    Public ReadOnly Property oDevices As OLSysIInterop80.OLDataSourceCollection Implements OLSysIInterop80.Mandant.oDevices
        Get
            If _realMandant.Devices Is Nothing Then
                _externalDeviceCollection = Nothing
                Return Nothing
            End If

            If _externalDeviceCollection Is Nothing Then _externalDeviceCollection = New OLDataSourceCollection(_realMandant.Devices)
            Return _externalDeviceCollection
        End Get
    End Property

    ''' <summary>
    ''' Datenquelle zum Laden von Gewebestammdaten 
    ''' </summary>
    Public ReadOnly Property oAppData As OLSysIInterop80.OLDataSource Implements OLSysIInterop80.Mandant.oAppData
        Get
            If _realMandant.ApplicationDevice Is Nothing Then
                _externalAppData = Nothing
                Return Nothing
            End If

            If _externalAppData Is Nothing Then _externalAppData = New OLDataSource(_realMandant.ApplicationDevice)
            Return _externalAppData
        End Get
    End Property

    ''' <summary>
    ''' Das Datenquellenobjekt 
    ''' </summary>
    ''' <returns>Die Datenquelle Main</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property oData As OLSysIInterop80.OLDataSource Implements OLSysIInterop80.Mandant.oData
        Get
            If _realMandant.MainDevice Is Nothing Then
                _externalData = Nothing
                Return Nothing
            End If

            'Datenquellanobjekt erzeugen 
            If _externalData Is Nothing Then _externalData = New OLDataSource(_realMandant.MainDevice)

            Return _externalData
        End Get
    End Property

    ''' <summary>
    ''' Das Datenquellenobjekt 
    ''' </summary>
    ''' <returns>Die Datenquelle Global</returns>
    Public ReadOnly Property oGlobalData As OLSysIInterop80.OLDataSource Implements OLSysIInterop80.Mandant.oGlobalData
        Get
            If _realMandant.GlobalDevice Is Nothing Then
                _externalGlobalData = Nothing
                Return Nothing
            End If

            'Datenquellanobjekt erzeugen 
            If _externalGlobalData Is Nothing Then _externalGlobalData = New OLDataSource(_realMandant.GlobalDevice)

            Return _externalGlobalData
        End Get
    End Property

    Public Function bPeriodeExist(ByVal dtDate As Date) As Boolean Implements OLSysIInterop80.Mandant.bPeriodeExist
        ' The plain period functions use Perioden, and the Gesamt variants use PeriodenGesamt.
        ' When one of a pair changes, keep the other in step.
        Return _realMandant.PeriodenManager.Perioden.PeriodeExist(dtDate)
    End Function

    Public Function bPeriodeExistGesamt(ByVal dtDate As Date) As Boolean Implements OLSysIInterop80.Mandant.bPeriodeExistGesamt
        Return _realMandant.PeriodenManager.PeriodenGesamt.PeriodeExist(dtDate)
    End Function

    Public Function bPeriodeLocked(ByVal lPeriode As Integer) As Boolean Implements OLSysIInterop80.Mandant.bPeriodeLocked
        Return _realMandant.PeriodenManager.Perioden.IsPeriodeLocked(lPeriode)
    End Function

    Public Function colPerioden() As OLSysIInterop80.PeriodeCollection Implements OLSysIInterop80.Mandant.colPerioden
        Return New PeriodeCollection(_realMandant.PeriodenManager.Perioden)
    End Function

    Public Function colPeriodenPlanung() As OLSysIInterop80.PeriodeCollection Implements OLSysIInterop80.Mandant.colPeriodenPlanung
        Return New PeriodeCollection(_realMandant.PeriodenManager.PeriodenPlanung)
    End Function

    Public Function colPeriodenGesamt() As OLSysIInterop80.PeriodeCollection Implements OLSysIInterop80.Mandant.colPeriodenGesamt
        Return New PeriodeCollection(_realMandant.PeriodenManager.PeriodenGesamt)
    End Function

    Public Function dtPeriode2Date(ByVal lPeriode As Integer, Optional ByVal bLastDate As Boolean = False) As Date Implements OLSysIInterop80.Mandant.dtPeriode2Date
        Return _realMandant.PeriodenManager.Perioden.Periode2Date(lPeriode, bLastDate)
    End Function

    Public Function dtPeriode2DateGesamt(ByVal lPeriode As Integer, Optional ByVal bLastDate As Boolean = False) As Date Implements OLSysIInterop80.Mandant.dtPeriode2DateGesamt
        Return _realMandant.PeriodenManager.PeriodenGesamt.Periode2Date(lPeriode, bLastDate)
    End Function

    Public Function lDate2Periode(ByVal dtDate As Date) As Integer Implements OLSysIInterop80.Mandant.lDate2Periode
        Return _realMandant.PeriodenManager.Perioden.Date2Periode(dtDate)
    End Function

    Public Function lDate2PeriodeGesamt(ByVal dtDate As Date) As Integer Implements OLSysIInterop80.Mandant.lDate2PeriodeGesamt
        Return _realMandant.PeriodenManager.PeriodenGesamt.Date2Periode(dtDate)
    End Function

    ''' <summary>
    ''' The count comes first and the start period second. The manager itself decides between
    ''' operative and all periods.
    ''' </summary>
    Public Function lPeriodeAdd(ByVal nAnzahl As Short, ByVal lPeriode As Integer, ByVal bOperativ As Boolean) As Integer Implements OLSysIInterop80.Mandant.lPeriodeAdd
        Return _realMandant.PeriodenManager.PeriodeAdd(nAnzahl, lPeriode, bOperativ)
    End Function

    Public Function lPeriodeCurrent(ByVal dtDate As Date, ByVal nJahr As Short) As Integer Implements OLSysIInterop80.Mandant.lPeriodeCurrent
        Return _realMandant.PeriodenManager.PeriodeCurrent(dtDate, nJahr)
    End Function

    Public Function lPeriodeFirst(ByVal nJahr As Short) As Integer Implements OLSysIInterop80.Mandant.lPeriodeFirst
        Return _realMandant.PeriodenManager.PeriodeFirst(nJahr)
    End Function

    Public Function lPeriodeRecent(ByVal nJahr As Short) As Integer Implements OLSysIInterop80.Mandant.lPeriodeRecent
        Return _realMandant.PeriodenManager.PeriodeRecent(nJahr)
    End Function

    Public Function nPeriodeCount(ByVal nJahr As Short, Optional ByVal bOperativ As Boolean = False) As Short Implements OLSysIInterop80.Mandant.nPeriodeCount
        Return _realMandant.PeriodenManager.Perioden.PeriodeCount(nJahr, bOperativ)
    End Function

    Public Function nPeriodeCountGesamt(ByVal nJahr As Short, Optional ByVal bOperativ As Boolean = False) As Short Implements OLSysIInterop80.Mandant.nPeriodeCountGesamt
        Return _realMandant.PeriodenManager.PeriodenGesamt.PeriodeCount(nJahr, bOperativ)
    End Function

    Public Function nPeriodeDiff(ByVal lPeriodeLwb As Integer, ByVal lPeriodeUpb As Integer, ByVal bOperativ As Boolean) As Short Implements OLSysIInterop80.Mandant.nPeriodeDiff
        Return _realMandant.PeriodenManager.PeriodeDiff(lPeriodeLwb, lPeriodeUpb, bOperativ)
    End Function

    Public Function sPeriodeCaption(ByVal lPeriode As Integer, Optional ByVal lPeriodeUpb As Integer = 0) As String Implements OLSysIInterop80.Mandant.sPeriodeCaption
        Return _realMandant.PeriodenManager.PeriodeCaption(lPeriode, lPeriodeUpb)
    End Function

    Public Function sPeriodeCaptionShort(ByVal lPeriode As Integer, Optional ByVal lPeriodeUpb As Integer = 0) As String Implements OLSysIInterop80.Mandant.sPeriodeCaptionShort
        Return _realMandant.PeriodenManager.PeriodeCaptionShort(lPeriode, lPeriodeUpb)
    End Function

    Public Function sPeriodeFormat(ByVal lPeriode As Integer) As String Implements OLSysIInterop80.Mandant.sPeriodeFormat
        Return _realMandant.PeriodenManager.FormatPeriode(lPeriode)
    End Function

    Public Function oCurrency(ByVal sWkz As String) As OLSysIInterop80.Waehrung Implements OLSysIInterop80.Mandant.oCurrency
        COMInteropHelper.HandleString(sWkz)

        'Das Objekt ermitteln 
        Dim oWaehrung = _realMandant.WaehrungsManager.GetWaehrung(sWkz)

        'Fehlerbehandlung 
        If oWaehrung Is Nothing Then Return Nothing

        'Objekt laden 
        Return New Waehrung(oWaehrung)
    End Function

    Public ReadOnly Property oCurrencyEUR As OLSysIInterop80.Waehrung Implements OLSysIInterop80.Mandant.oCurrencyEUR
        Get
            'Das Objekt ermitteln 
            Dim oWaehrung = _realMandant.WaehrungsManager.WaehrungEUR

            'Fehlerbehandlung 
            If oWaehrung Is Nothing Then Return Nothing

            'Objekt laden 
            Return New Waehrung(oWaehrung)
        End Get
    End Property

    ''' <summary>
    ''' Die Eigenwährung in Abhängigkeit des Geschäftsjahres 
    ''' </summary>
    ''' <param name="lPeriodeJahr">Das Geschäftsjahr oder Null, wenn das Selektionsjahr
    '''                            verwendet werden soll</param>
    Public ReadOnly Property oCurrencyEw(ByVal lPeriodeJahr As Integer) As OLSysIInterop80.Waehrung Implements OLSysIInterop80.Mandant.oCurrencyEw
        Get
            'Das Objekt ermitteln 
            Dim oWaehrung = _realMandant.WaehrungsManager.GetEigenwaehrung(lPeriodeJahr)

            'Fehlerbehandlung 
            If oWaehrung Is Nothing Then Return Nothing

            'Objekt laden 
            Return New Waehrung(oWaehrung)
        End Get
    End Property



    ''' <summary>
    ''' Die zweite Eigenwährung in Abhängigkeit des Geschäftsjahres 
    ''' </summary>
    ''' <param name="lPeriodeJahr">Das Geschäftsjahr oder Null, wenn das Selektionsjahr verwendet werden soll</param>
    Public ReadOnly Property oCurrencyEw2(ByVal lPeriodeJahr As Integer) As OLSysIInterop80.Waehrung Implements OLSysIInterop80.Mandant.oCurrencyEw2
        Get
            'Das Objekt ermitteln 
            Dim oWaehrung = _realMandant.WaehrungsManager.GetEigenwaehrungKomplementaer(lPeriodeJahr)

            'Fehlerbehandlung 
            If oWaehrung Is Nothing Then Return Nothing

            'Objekt laden 
            Return New Waehrung(oWaehrung)
        End Get
    End Property

    Public Function bCurrencyFw(ByVal sWkz As String, ByVal lPeriodeJahr As Integer) As Boolean Implements OLSysIInterop80.Mandant.bCurrencyFw
        COMInteropHelper.HandleString(sWkz)
        Return _realMandant.WaehrungsManager.IsFremdwaehrung(sWkz, lPeriodeJahr)
    End Function

    Public Function bCurrencyEw(ByVal sWkz As String, ByVal lPeriode As Integer) As Boolean Implements OLSysIInterop80.Mandant.bCurrencyEw
        COMInteropHelper.HandleString(sWkz)
        Return _realMandant.WaehrungsManager.IsEigenwaehrung(sWkz, lPeriode)
    End Function

    Public Function cCalcEw(ByVal cBetrag As Decimal, ByVal oCurrency As OLSysIInterop80.Waehrung, Optional ByVal dRate As Double = 0, Optional ByVal lPeriode As Integer = 0) As Decimal Implements OLSysIInterop80.Mandant.cCalcEw
        ' The COM currency is unwrapped by the static helper on Waehrung. A rate and period of 0
        ' are passed on unchanged, and their meaning is left to the engine.
        Return _realMandant.WaehrungsManager.ConvertToEigenwaehrung(cBetrag, Waehrung.GetInternalWaehrung(oCurrency), dRate, lPeriode)
    End Function

    Public Function cCalcFw(ByVal cBetragEw As Decimal, ByVal oCurrencyFw As OLSysIInterop80.Waehrung, Optional ByVal dRate As Double = 0, Optional ByVal lPeriode As Integer = 0) As Decimal Implements OLSysIInterop80.Mandant.cCalcFw
        Return _realMandant.WaehrungsManager.ConvertToFremdwaehrung(cBetragEw, Waehrung.GetInternalWaehrung(oCurrencyFw), dRate, lPeriode)
    End Function

    ''' <summary>
    ''' Das Jahr der Euroumstellung 
    ''' </summary>
    Public ReadOnly Property nEuroumstellung As Short Implements OLSysIInterop80.Mandant.nEuroumstellung
        Get
            Return _realMandant.WaehrungsManager.JahrEuroumstellung
        End Get
    End Property

    Public Function colCurrencies() As OLSysIInterop80.WaehrungCollection Implements OLSysIInterop80.Mandant.colCurrencies
        'Die Collection erzeugen 
        If _realMandant.WaehrungsManager.Waehrungen Is Nothing Then Return Nothing
        Return New WaehrungCollection(_realMandant.WaehrungsManager.Waehrungen)
    End Function

    Public Function oCreateUmrechnung(ByVal sWkz1 As String, _
                                      ByVal sWkz2 As String, _
                                      ByVal lPeriode As Integer, _
                                      Optional ByVal dRate As Double = 0) As OLSysIInterop80.Waehrungsumrechnung Implements OLSysIInterop80.Mandant.oCreateUmrechnung
        COMInteropHelper.HandleString(sWkz1)
        COMInteropHelper.HandleString(sWkz2)
        Dim oWaehrung = _realMandant.WaehrungsManager.CreateUmrechnung(sWkz1, sWkz2, lPeriode, dRate)

        If oWaehrung Is Nothing Then Return Nothing
        ' No conversion object from the manager reaches COM as Nothing.
        Return New Waehrungsumrechnung(oWaehrung)
    End Function

    ''' <summary>
    ''' Zugriff auf ein Buchhaltungskonto
    ''' </summary>
    ''' <param name="sKtoNb">Die Nummer des gewünschten Kontos</param>
    ''' <param name="nKtoTyp">Sachkonto oder Kreditorenkonto oder Debitorenkonto</param>
    ''' <param name="sWkz"></param>
    ''' <returns>Konto </returns>
    ''' <remarks></remarks>
    Public Function oCreateKonto(Optional ByVal sKtoNb As String = "", _
                                 Optional ByVal nKtoTyp As Short = 3, _
                                 Optional ByVal sWkz As String = "") As OLSysIInterop80.Konto Implements OLSysIInterop80.Mandant.oCreateKonto
        COMInteropHelper.HandleString(sKtoNb)
        COMInteropHelper.HandleString(sWkz)
        'Konto ermitteln
        Dim oKonto = _realMandant.KontenManager.GetKonto(sKtoNb, nKtoTyp, sWkz)
        ' An unknown account number reaches the COM caller as Nothing.
        If oKonto Is Nothing Then Return Nothing

        'Konto ermitteln
        Return New Konto(oKonto)
    End Function

    Public Function oFestkonto(ByVal nKtoSys As Short, ByVal lPeriode As Integer, Optional ByVal nSteuercode As Short = 0) As OLSysIInterop80.Konto Implements OLSysIInterop80.Mandant.oFestkonto
        Dim oKonto = _realMandant.FestkontenManager.GetFestkonto(nKtoSys, lPeriode, nSteuercode)

        If oKonto Is Nothing Then Return Nothing
        ' Nothing from the fixed-account lookup is passed on as Nothing.
        Return New Konto(oKonto)
    End Function

    Public Function bSammelkonto(ByVal sKto As String) As Boolean Implements OLSysIInterop80.Mandant.bSammelkonto
        COMInteropHelper.HandleString(sKto)

        Return _realMandant.FestkontenManager.IsSammelkonto(sKto)
    End Function

    ''' <summary>
    ''' Ermittlung des Steuercodes zur SteuerKennzeichnenden
    ''' </summary>
    ''' <param name="nSteuertyp"></param>
    ''' <param name="nSteuermodus"></param>
    ''' <param name="sLand"></param>
    ''' <param name="nSteuerklasse"></param>
    ''' <param name="lBuchungsperiode"></param>
    ''' <returns></returns>
    Public Function nSteuercodeEval(ByVal nSteuertyp As Short, ByVal nSteuermodus As Short, ByVal sLand As String, ByVal nSteuerklasse As Short, ByVal lBuchungsperiode As Integer) As Short Implements OLSysIInterop80.Mandant.nSteuercodeEval
        COMInteropHelper.HandleString(sLand)
        ' CType from Short to an enum does not check the range. Any number reaches the engine as
        ' an enum value, even one without a named member.
        Return _realMandant.UmsatzsteuerManager.Umsatzsteuerklassen.GetSteuercode(CType(nSteuertyp, UmsatzsteuerType), CType(nSteuermodus, UmsatzsteuerMode), sLand, nSteuerklasse, lBuchungsperiode)
    End Function

    ''' <summary>
    ''' Zugriff auf einen Steuercode
    ''' </summary>
    ''' <param name="nSteuercode">Der Steuercode</param>
    ''' <param name="sWkz">Die Waehrung in der der Steuercode geladen werden soll</param>
    ''' <returns>Den gewünschten Steuercode</returns>
    ''' <remarks></remarks>
    Public Function oUmsatzsteuer(ByVal nSteuercode As Short, ByVal sWkz As String, Optional bFailOnError As Boolean = True) As OLSysIInterop80.Umsatzsteuer Implements OLSysIInterop80.Mandant.oUmsatzsteuer
        COMInteropHelper.HandleString(sWkz)
        ' bFailOnError is passed straight through. The Nothing check covers the case where the
        ' engine returns no tax object.
        Dim oRealUmsatzsteuer = _realMandant.UmsatzsteuerManager.GetUmsatzsteuer(nSteuercode, sWkz, bFailOnError)
        If oRealUmsatzsteuer Is Nothing Then Return Nothing

        Return New Umsatzsteuer(oRealUmsatzsteuer)
    End Function

    ''' <summary>
    ''' Ist das Jounal führend 
    ''' </summary>
    ''' <param name="nJournal"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function bBuchungskreisFuehrend(ByVal nJournal As Short) As Boolean Implements OLSysIInterop80.Mandant.bBuchungskreisFuehrend
        Return _realMandant.BuchungskreisManager.IsBuchungskreisFuehrend(nJournal)
    End Function

    Public Function bRight4AlleJournale(Optional ByVal bNurFuehrendeKreise As Boolean = False) As Boolean Implements OLSysIInterop80.Mandant.bRight4AlleJournale
        Return _realMandant.UserHasRightForAlleJournale(bNurFuehrendeKreise)
    End Function

    Public Function bRight4Auswertungskreis(ByVal nAuswertungskreis As Short) As Boolean Implements OLSysIInterop80.Mandant.bRight4Auswertungskreis
        Return _realMandant.UserHasRightForAuswertungskreis(nAuswertungskreis)
    End Function

    Public Function bRight4Journal(ByVal nJournal As Short) As Boolean Implements OLSysIInterop80.Mandant.bRight4Journal
        Return _realMandant.UserHasRightForJournal(nJournal)
    End Function

    ''' <summary>
    ''' Rückgabe der Journale
    ''' </summary>
    ''' <param name="bUserSpecific">Filtern der Journale nach Benutzerrechten</param>
    ''' <param name="bNurFuehrendeKreise">nur die führenden Kreise zuruückgeben</param>
    ''' <returns>Die Liste der Journale</returns>
    ''' <remarks></remarks>
    Public Function sJournale(Optional ByVal bUserSpecific As Boolean = True, Optional ByVal bNurFuehrendeKreise As Boolean = False,
                              Optional ByVal bNurNichtFuehrendeKreise As Boolean = False) As String Implements OLSysIInterop80.Mandant.sJournale
        Return _realMandant.GetJournale(bUserSpecific, bNurFuehrendeKreise, bNurNichtFuehrendeKreise)
    End Function

    ''' <summary>
    ''' Ermittlung des ersten Auswertungskreises 
    ''' </summary>
    ''' <param name="bNurAnBuKreise">Nur Auswertungskreise, die auch Buchungskreise sind</param>
    ''' <returns>Den ersten im Mandanten definierten Auswertungskreis</returns>
    ''' <remarks>Die Darstellung in den Listen erfolgt in sortierter Reihenfolge, über
    ''' GetAuswertungskreise wird nach Id Geordnet</remarks>
    Public Function nStandardAuswertungskreis(Optional ByVal bNurAnBuKreise As Boolean = False) As Short Implements OLSysIInterop80.Mandant.nStandardAuswertungskreis
        Return _realMandant.GetStandardAuswertungskreis(bNurAnBuKreise)
    End Function

    ''' <summary>
    ''' Private, and bound only to the _Mandant interface, so it is reachable through COM or an
    ''' interface cast but not through the class type. It passes False for "only booking circles"
    ''' and True as the second flag.
    ''' </summary>
    Private Function nStandardAuswertungskreisNebenAnbu() As Short Implements OLSysIInterop80._Mandant.nStandardAuswertungskreisNebenAnbu
        ' Only this overload call differs from nStandardAuswertungskreis.
        Return _realMandant.GetStandardAuswertungskreis(False, True)
    End Function

    ''' <summary>
    ''' Ermittlung des ersten Buchungskreises 
    ''' </summary>
    ''' <param name="bNurFuehrendeKreise">Alle Buchungskreise oder nur allgemeine Buchungskreise bekommen</param>
    ''' <returns>Den ersten im Mandanten definierten Buchungskreis</returns>
    Public Function nStandardJournal(Optional ByVal bNurFuehrendeKreise As Boolean = True, Optional ByVal bNurNichtFuehrendeKreise As Boolean = False) As Short Implements OLSysIInterop80.Mandant.nStandardJournal
        Return _realMandant.GetStandardJournal(bNurFuehrendeKreise, bNurNichtFuehrendeKreise)
    End Function

    ''' <summary>
    ''' Rückgabe der Auswertungskreise
    ''' </summary>
    ''' <param name="bUserSpecific">Rechtebasiert zurückgeben ?</param>
    Public Function sAuswertungskreise(Optional ByVal bUserSpecific As Boolean = True, Optional ByVal bOnlyAnBuKreise As Boolean = False, Optional ByVal bOnlyFuehrendeKreise As Boolean = False) As String Implements OLSysIInterop80.Mandant.sAuswertungskreise
        Return _realMandant.GetAuswertungskreise(bUserSpecific, bOnlyAnBuKreise, bOnlyFuehrendeKreise)
    End Function

    ''' <summary>
    ''' Trennzeichen der Belegnummer
    ''' </summary>
    ''' <returns>Das Trennzeichen</returns>
    Public Function sAbfGetTrennzeichenBelegnummer() As String Implements OLSysIInterop80.Mandant.sAbfGetTrennzeichenBelegnummer
        Return _realMandant.WawiMethods.TrennzeichenBelegnummer
    End Function

    ''' <summary>
    ''' Belegnummer inkl. BelegJahr und Trennzeichen   
    ''' </summary>
    ''' <param name="nBelegJahr">Das Belegjahr oder 0, wenn in Abhängigkeit der Buchungsperiode bereinigt wird</param>
    ''' <param name="lBelegnummer">Die Belegnummer</param>
    ''' <param name="lBelID">Die Belegart-ID</param>
    ''' <returns>Die formatierte Belegnummer</returns>
    ''' <remarks></remarks>
    Public Function sAbfFormatBelegnummer(ByRef nBelegJahr As Short, ByRef lBelegnummer As Integer, Optional ByVal lBelID As Integer = 0) As String Implements OLSysIInterop80.Mandant.sAbfFormatBelegnummer
        Return _realMandant.WawiMethods.FormatBelegnummer(nBelegJahr, lBelegnummer, lBelID)
    End Function

    ''' <summary>
    ''' Einheitliche Formatierung aktuelle Bestellbelegnummer Einkauf
    ''' </summary>
    ''' <param name="nBelegJahr">Das Belegjahr</param>
    ''' <param name="lBelegnummer">Die Belegnummer</param>
    ''' <returns>Die formatierte Belegnummer</returns>
    ''' <remarks></remarks>
    Public Function sAbfFormatBelegnummerEK(ByVal nBelegJahr As Short, ByVal lBelegnummer As Integer) As String Implements OLSysIInterop80.Mandant.sAbfFormatBelegnummerEK
        Return _realMandant.WawiMethods.FormatBelegnummerEK(nBelegJahr, lBelegnummer)
    End Function

    ''' <summary>
    ''' Rückgabe des Artikel-Variantentextes laut TextType, AuspraegungID, ArtikelNummer und Sprach
    ''' </summary>
    ''' <param name="lAuspraegungID">Die Ausprägungs-ID</param>
    ''' <param name="nTextType">Enum Varianten-Textformat zur Formatierung der Rückgabe</param>
    ''' <param name="sArtikelnummer">Falls Artikelnummer = "" ist, wird die Artikelnummer des aktuellen Records verwendet</param>
    ''' <param name="sSprache">Falls Sprache = "" wird der Default aus dem Stammdatensystem verwendet</param>
    ''' <returns>Formatierter String als Wawi-Schnittstellen-Funktion</returns>
    Public Function sAbfArtikelVariantenText(ByVal lAuspraegungID As Integer, ByVal nTextType As OLSysIInterop80.ArtikelVariantenTextType, Optional ByVal sArtikelnummer As String = "", Optional ByVal sSprache As String = "") As String Implements OLSysIInterop80.Mandant.sAbfArtikelVariantenText
        COMInteropHelper.HandleString(sArtikelnummer)
        COMInteropHelper.HandleString(sSprache)
        ' The interop enum is converted by numeric value. Both enums must keep the same numbers
        ' for each member.
        Return _realMandant.WawiMethods.GetArtikelVariantenText(lAuspraegungID, CType(nTextType, ArtikelVariantenTextType), sArtikelnummer, sSprache)
    End Function

    ''' <summary>
    ''' Ausführen einer DCM-Liste 
    ''' </summary>
    ''' <param name="sDCMListName">Der Name der ausführenden DCM-Liste</param>
    '''  <param name="oBag">Die Parameterbag des Programms </param>
    ''' <returns>Boolean, ob Ok oder nicht Ok</returns>
    ''' <remarks></remarks>
    Public Function bExecuteDCMCustomizing(sDCMListName As String, oBag As OLSysIInterop80.ParameterBag) As Boolean Implements OLSysIInterop80.Mandant.bExecuteDCMCustomizing
        COMInteropHelper.HandleString(sDCMListName)
        'Der Context als Part des Ausführenden DCM  
        Dim oContext As New DcmContextEngine
        'Der Kontext aus sich selbst
        oContext.SetSystemContext(CType(Nothing, DcmDefinitionManager.DcmListId), sDCMListName, DirectCast(oBag, ParameterBag).GetRealObject, False, Me.GetRealObject)
        'Das DCM starten 
        Return Customizing.DcmDispatcher.Instance.ExecuteList(oContext, Me, oBag)
    End Function

    ''' <summary>
    ''' Ausführen eines DCMs 
    ''' </summary>
    ''' <param name="lDCMListID">Die ID des DCMs, die ausgeführt werden soll</param>
    '''  <param name="oBag">Die Parameterbag des Programms </param>
    ''' <returns>Boolean, ob Ok oder nicht Ok</returns>
    ''' <remarks></remarks>
    Public Function bExecuteDCM(lDCMListID As OLSysIInterop80.DCMDefListID, oBag As OLSysIInterop80.ParameterBag) As Boolean Implements OLSysIInterop80.Mandant.bExecuteDCM
        ' The numeric list id is mapped to its list name, and then the name-based path above runs.
        ' The interop enum values must match the definition ids.
        Return bExecuteDCMCustomizing(DcmDefinitionManager.GetDefinitionListname(CInt(lDCMListID)), oBag)
    End Function

    ''' <summary>
    ''' Zinstage errechnen
    ''' </summary>
    ''' <param name="dtLwb">Von</param>
    ''' <param name="dtUpb">Bis</param>
    Public Function lZinstage(dtLwb As Date, dtUpb As Date) As Integer Implements OLSysIInterop80.Mandant.lZinstage
        Return DateTimeHelper.CalulateZinstage(dtLwb, dtUpb)
    End Function

    ''' <summary>
    ''' Ermittlung, ob Codesecurity aktiv ist
    ''' </summary>
    ''' <returns>Boolean, ob CodeSecurity greift, oder nicht</returns>
    Public Function bIsCodeSecurityActive() As Boolean Implements OLSysIInterop80.Mandant.bIsCodeSecurityActive
        ' This is a session-wide static check and does not depend on this mandant.
        Return Renlarex.OfficeLine.Engine.Session.IsCodeSecurityActive()
    End Function

    ''' <summary>
    ''' neue Zählern hinzufügen oder inkrementieren
    ''' </summary>
    ''' <param name="sID">Eindeutige Id für den Zähler</param>
    Public Sub CreateOrIncreaseCounter(ByRef sID As String) Implements OLSysIInterop80.Mandant.CreateOrIncreaseCounter
        COMInteropHelper.HandleString(sID)
        _realMandant.CreateOrIncreaseCounter(sID)
    End Sub

    ''' <summary>
    ''' neue Zeichenketten in Datenraum ablegen oder Wert aktualisieren
    ''' </summary>
    ''' <param name="sID">Eindeutige Id für die Zeichenkette</param>
    ''' <param name="sValue">neuer Wert</param>
    Public Sub CreateOrSetSystemData(ByRef sID As String, ByRef sValue As String) Implements OLSysIInterop80.Mandant.CreateOrSetSystemData
        COMInteropHelper.HandleString(sID)
        COMInteropHelper.HandleString(sValue)
        _realMandant.CreateOrSetSystemData(sID, sValue)
    End Sub

    ''' <summary>
    ''' Zugriffsfunktion für den Theorie-Export und Sammeldatenexport
    ''' </summary>
    ''' <param name="nFunction">Die Funktion, die durchgeführt werden soll</param>
    ''' <param name="vntParams">Die Parameter</param>
    ''' <returns>Den gewünschten Wert oder Fehler</returns>
    Public Function vntUniversal80(ByVal nFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop80.Mandant.vntUniversal80
        ' Every function number is rejected with Visual Basic runtime error 5, so COM callers
        ' always see this call fail with the number in the message.
        Dim nErr As Integer = nFunction

        'Unbekannte Funktionen melden 
        Err.Raise(5, "OLSysIInterop80.Mandant(vntUniversal)", "Nicht unterstützte Funktion " & nFunction.ToString & "!")
        Return Nothing
    End Function


End Class

End Namespace
