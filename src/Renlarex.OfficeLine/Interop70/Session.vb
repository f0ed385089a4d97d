Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Shared
 
Namespace Interop70

    ''' <summary>
    ''' Repräsentiert die Ur-Verbindung der OfficeLine Client-Anwendung 
    ''' zum Zielsystem OfficeLine Server bzw. Datenbank-Engine.
    ''' </summary>
    ''' <remarks>Alle weiteren Objekte können nur innerhalb einer gültigen 
    ''' Session (auf der das Objekt die Prozesse ausführt, erzeugt wird) 
    ''' angesprochen werden.</remarks>
    <ClassInterface(ClassInterfaceType.None)> _
    <ProgId("OLSysIInterop70.Session")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._Session))> _
    <Guid("368be798-2882-4dab-9010-b21cff068a39")> _
    Public Class Session
#Enable Warning BC42105 ' Funktion erreicht nicht immer einen Wert
        Implements OLSysIInterop70.Session

        Private _realSession As Engine.Session
        Private _externalLicense As License

        Private _devices As OLDataSourceCollection

        Private _hwnd As Int32

        ' Wird innerhalt dieser Assembly instantiiert
        Friend Sub New(ByVal realSession As Engine.Session, ByVal hwnd As Int32)
            _realSession = realSession
            ' The device collection is wrapped once here, and oDevices returns this same object on
            ' every read. _realSession.Devices must already be set when this constructor runs.
            _devices = New OLDataSourceCollection(_realSession.Devices.DevicesCollection)
            ' The session itself never uses hwnd. oCreateMandant hands it to every Mandant it
            ' creates.
            _hwnd = hwnd
        End Sub

        ''' <summary >
        ''' Gibt das korrespondiere Objekt aus Renlarex.OfficeLine.Engine.dll zurück.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Engine.Session Implements OLSysIInterop70.Session.GetRealObject
            Get
                Return _realSession
            End Get
        End Property

        Public ReadOnly Property nCountry() As Short Implements OLSysIInterop70.Session.nCountry
            Get
                ' This always throws, and COM callers receive E_NOTIMPL as the HRESULT.
                Throw New NotImplementedException("Session.nCountry entfällt.")
            End Get
        End Property

        Function oCreateBenutzer(ByVal sName As String) As OLSysIInterop70.Benutzer Implements OLSysIInterop70.Session.oCreateBenutzer
            Call COMInteropHelper.HandleString(sName)
            ' Each call builds a new engine user on the main device, and nothing is cached here.
            Return New Benutzer(New Engine.Benutzer(sName, Me._realSession.Devices.Main))
        End Function

        ''' <summary>
        ''' Erzeugt ein Objekt zur Verbindung zum Mandanten, der Metadatenbank.
        ''' </summary>
        ''' <param name="nManId">Die Mandantennummer</param>
        ''' <param name="bExclusive">Das Benutzerprivileg.</param>
        ''' <param name="oSecurity">Ein Security-Objekt, wenn schon bei der Anmeldung            
        ''' diese Property bekannt ist (ohne Benutzernamen und ohne Passwort), 
        ''' dann kann das OL-Security-Objekt schon vordefiniert werden.
        ''' </param>
        Public Function oCreateMandant(ByVal nManId As Short, Optional ByVal bExclusive As Boolean = False,
         Optional ByVal oSecurity As OLSysIInterop70.OLSecurity = Nothing, Optional ByVal oAccessProject As Object = Nothing) As OLSysIInterop70.Mandant Implements OLSysIInterop70.Session.oCreateMandant

            Call COMInteropHelper.HandleOptional(oAccessProject, Nothing)
            ' The access project is never passed to the engine; it is only released here.
            ' ReleaseComObject throws ArgumentException for an argument that is not a COM object,
            ' and that exception is ignored, so such arguments are accepted.
            If oAccessProject IsNot Nothing Then
                Try
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(oAccessProject)
                Catch exc As System.ArgumentException
                    ' nur OK
                End Try
            End If

            Dim realSecurity As Renlarex.OfficeLine.Security.OLSecurity = Nothing
            If oSecurity Is Nothing Then
                realSecurity = Nothing
            Else
                ' The cast accepts only this assembly's OLSecurity class. Any other implementation
                ' of the interface fails with InvalidCastException.
                realSecurity = CType(oSecurity, OLSecurity).GetRealObject
            End If

            Dim realMandant As Engine.Mandant
            ' Keep the Catch order: VB tests the clauses from top to bottom, so the general
            ' Exception clause must stay last. Both engine exception types are recorded in
            ' ApplicationStateInfo before being rethrown, while other exceptions are rethrown
            ' unrecorded. A bare Throw keeps the original stack trace.
            Try
                realMandant = _realSession.CreateMandant(nManId, bExclusive, realSecurity)
                Return New Mandant(realMandant, _hwnd)

            Catch mex As Engine.MandantException
                Call Engine.ApplicationEngine.ApplicationStateInfo.AppendException(mex)
                ' do "nothing" -> handled in Engine.Mandant:
                ' LiefereMandant.logEx %0004
                ' LiefereMandant.exclusiveLock %0006
                Throw
            Catch mex As Renlarex.Core.MultiUser.MultiUserException
                Call Engine.ApplicationEngine.ApplicationStateInfo.AppendException(mex)
                ' -> handled in Engine.private Engine.Session.CreateMandantInternal
                Throw

            Catch ex As Exception
                ' -> will be handled in outer try-catch handler wraping the complete interop call
                ' %0007
                Throw
            End Try

        End Function

        ''' <summary >
        ''' Datenquellen (momentan nur Metadaten-DB, Stammdaten-DB, Bewegungsdaten-DB).
        ''' </summary>
        Public ReadOnly Property oDevices() As OLSysIInterop70.OLDataSourceCollection Implements OLSysIInterop70.Session.oDevices
            Get
                Return _devices
            End Get
        End Property

        ''' <summary >
        ''' Lizenz-Informationen. 
        ''' Ist nur nach dem Zugriff zum Server (oCreateMandant) vorgebend 
        '''(OLSysIInterop70.Session.nCheckLicenseLevel).
        ''' </summary>
        Public ReadOnly Property oLicense() As OLSysIInterop70.License Implements OLSysIInterop70.Session.oLicense
            Get
                ' The license wrapper is cached while the engine has a license and dropped as soon
                ' as it has none, so a license that appears later gets a new wrapper. The cache is
                ' only dropped on Nothing.
                If _realSession.License Is Nothing Then
                    _externalLicense = Nothing
                    Return Nothing
                Else
                    If _externalLicense Is Nothing Then
                        _externalLicense = New License(_realSession.License)
                    End If
                    Return _externalLicense
                End If
            End Get
        End Property

        ''' <summary >
        ''' Die Anwendung-Token - unveränderlich und uniqu.
        ''' </summary>
        Public ReadOnly Property sAppName() As String Implements OLSysIInterop70.Session.sAppName
            Get
                Return _realSession.ApplicationToken.Name
            End Get
        End Property

        ''' <summary> 
        ''' Beendet die Session mit einem cleanup.
        ''' </summary> 
        Sub Dispose() Implements OLSysIInterop70.Session.Dispose
            ' Only the engine session is disposed. The device collection and the license wrapper
            ' still refer to it afterwards.
            Call _realSession.Dispose()
        End Sub

        Function vntUniversal70(lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.Session.vntUniversal70
            Select Case lngFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop70.Session(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select
        End Function

    End Class

End Namespace
