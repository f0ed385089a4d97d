' Presents an engine session to COM as OLSysIInterop71.Session and creates the user and Mandant
' wrappers. The constructor keeps the engine session and builds the device collection wrapper
' once. It also stores a window handle that is passed to every Mandant this session creates.
' Exceptions of the Mandant and multi-user types raised during Mandant creation are recorded in
' the application state info before they are rethrown. Dispose passes disposal on to the engine
' session.
Option Explicit On


Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Internal
Imports Renlarex.Core.Tools.COMInteropHelper

Namespace Interop71

	<ProgId("OLSysIInterop71.Session")>
	<ComDefaultInterface(GetType(OLSysIInterop71._Session))>
	<ClassInterface(ClassInterfaceType.None)>
	<Guid("e0b8357a-2a75-46fe-bfe0-82ec7284304f")>
	Public Class Session
		Implements OLSysIInterop71.Session

		Friend Sub New(ByVal realSession As Engine.Session, ByVal hwnd As Integer)
			_realSession = realSession
			' Built once here, so oDevices returns this same wrapper on every call and never
			' creates a new one.
			_devices = New OLDataSourceCollection(_realSession.Devices.DevicesCollection)
			_hwnd = hwnd
		End Sub

		Private _realSession As Engine.Session
		Private _externalLicense As License
		Private _devices As OLDataSourceCollection
		''' <summary>
		''' Window handle received from the creator. The session never uses it itself and only
		''' forwards it to each new Mandant wrapper.
		''' </summary>
		Private _hwnd As Integer

		<ComVisible(False)>
		Public ReadOnly Property GetRealObject() As Engine.Session
			Get
				Return _realSession
			End Get
		End Property

		Public ReadOnly Property nCountry As Short Implements OLSysIInterop71.Session.nCountry
			Get
				' Always throws, so a COM read of nCountry ends in an error and never returns a
				' value.
				Throw New NotImplementedException("Session.nCountry entfällt.")
			End Get
		End Property

		Public Function oCreateBenutzer(ByVal sName As String) As OLSysIInterop71.Benutzer Implements OLSysIInterop71.Session.oCreateBenutzer
			HandleString(sName)
			' The new engine user is bound to the session's main device.
			Return New Benutzer(New Engine.Benutzer(sName, _realSession.Devices.Main))
		End Function

		Public Function oCreateMandant(
									   ByVal nManId As Short,
									   Optional ByVal bExclusive As Boolean = False,
									   Optional ByVal oSecurity As OLSysIInterop71.OLSecurity = Nothing,
									   Optional ByVal oAccessProject As Object = Nothing) _
							   As OLSysIInterop71.Mandant _
																  Implements OLSysIInterop71.Session.oCreateMandant

			' The access project argument is only released here and never passed on.
			' ReleaseComObject throws ArgumentException for an object that is not a COM object.
			' That exception is ignored, so a plain .NET object does not stop the Mandant from
			' being created.
			HandleOptional(oAccessProject, Nothing)
			If Not oAccessProject Is Nothing Then
				Try
					System.Runtime.InteropServices.Marshal.ReleaseComObject(oAccessProject)
				Catch e As ArgumentException
				End Try
			End If

			Dim realOLSecurity As Security.OLSecurity

			If oSecurity Is Nothing Then
				realOLSecurity = Nothing
			Else
				' The security argument must be this assembly's OLSecurity wrapper. Any other
				' implementation of the interface fails the cast with InvalidCastException.
				realOLSecurity = CType(oSecurity, OLSecurity).GetRealObject
			End If

			' Mandant and multi-user exceptions are appended to the application state info and
			' then rethrown with Throw, which keeps the original stack trace. Any other exception
			' is rethrown without being recorded.
			Try
				'SNA-Sicherheit::IGNORE
				Dim mand = _realSession.CreateMandant(nManId, bExclusive, realOLSecurity)
				Return New Mandant(mand, _hwnd)
			Catch ex As Engine.MandantException
				Engine.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
				Throw
			Catch ex As Core.MultiUser.MultiUserException
				Engine.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
				Throw
			Catch ex As Exception
				Throw
			End Try

		End Function

		Public ReadOnly Property oDevices As OLSysIInterop71.OLDataSourceCollection Implements OLSysIInterop71.Session.oDevices
			Get
				Return _devices
			End Get
		End Property

		Public ReadOnly Property oLicense As OLSysIInterop71.License Implements OLSysIInterop71.Session.oLicense
			Get
				' The license wrapper is cached. It is created from the first non-null engine
				' license and then reused. The cache is cleared whenever the engine reports no
				' license.
				If _realSession.License Is Nothing Then
					_externalLicense = Nothing
					Return Nothing
				End If
				If _externalLicense Is Nothing Then
					_externalLicense = New License(_realSession.License)
				End If
				Return _externalLicense
			End Get
		End Property

		Public ReadOnly Property sAppName As String Implements OLSysIInterop71.Session.sAppName
			Get
				Return _realSession.ApplicationToken.Name
			End Get
		End Property

		Public Sub Dispose() Implements OLSysIInterop71.Session.Dispose
			_realSession.Dispose()
		End Sub

		Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop71.Session.vntUniversal71

			' Every function code raises VB error 5.
			Select Case lFunction
				Case Else
					Err.Raise(5, "OLSysIInterop71.Session(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
			End Select

			Return Nothing
		End Function

	End Class

End Namespace
