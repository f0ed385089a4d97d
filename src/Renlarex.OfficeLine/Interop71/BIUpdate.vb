' Wraps a business-intelligence update engine object for COM clients. The cube methods and oDS
' forward to the BusinessIntelligence.BIUpdate held in _realBIUpdate. That object is either
' created by the parameterless constructor or supplied by the caller. oOpenTemplate is the
' exception: it calls OpenTemplate without the wrapped instance and wraps what it returns in a new
' OLDataSource.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Imports Renlarex.OfficeLine.BusinessIntelligence
Imports Renlarex.OfficeLine.BusinessIntelligence.BIUpdate
Imports Renlarex.OfficeLine.Engine

Imports Renlarex.OfficeLine.Data

Namespace Interop71
<Guid("ec9e7791-30ea-4202-a54d-d73e2737d77d"), ProgId("OLSysIInterop71.BIUpdate"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop71._BIUpdate))>
Public Class BIUpdate
	Implements OLSysIInterop71.BIUpdate

	''' <summary>
	''' Engine object that every cube method and oDS delegate to; the second constructor stores its
	''' argument as given, including Nothing.
	''' </summary>
	Private _realBIUpdate As BusinessIntelligence.BIUpdate

	Sub New()
        _realBIUpdate = New BusinessIntelligence.BIUpdate
	End Sub

	Sub New(ByVal realBIUpdate As BusinessIntelligence.BIUpdate)
        _realBIUpdate = realBIUpdate
	End Sub

	''' <summary>
	''' Gib das Reale BIUpdate zurück
	''' </summary>
	<ComVisible(False)>
	Public ReadOnly Property GetRealObject As BusinessIntelligence.BIUpdate
		Get
			Return _realBIUpdate
		End Get
	End Property

	''' <summary>
	''' Not routed through _realBIUpdate: OpenTemplate is called with DeviceBehavior.MainDevice, and
	''' each call returns a new OLDataSource wrapper around its result.
	''' </summary>
	Public Overloads Function oOpenTemplate(ByRef bMessage As Boolean) As OLSysIInterop71.OLDataSource Implements OLSysIInterop71._BIUpdate.oOpenTemplate
		Return New OLDataSource(OpenTemplate(bMessage, Data.DeviceBehavior.MainDevice))
	End Function

    ''' <summary>
    ''' The engine's TryInsertCubes result is returned directly. Failure reaches the COM caller as
    ''' False, and this wrapper keeps no error text.
    ''' </summary>
    Public Overloads Function bInsertCubes(ByVal sClasse As String, ByVal sField As String, ByVal sTable As String, ByVal sCubesIDs As String) As Boolean Implements OLSysIInterop71._BIUpdate.bInsertCubes
		Return _realBIUpdate.TryInsertCubes(sClasse, sField, sTable, sCubesIDs)
	End Function

	''' <summary>
	''' Updatet einen bestehende Cubes
	''' </summary>
	''' <param name="lCubeID">Cube ID</param>
	''' <param name="bSelected">Selected</param>
	''' <param name="sXMLMusterDimension">XML Struktur</param>
	''' <returns>erfolgreich true/false</returns>
	Public Overloads Function bUpdateCubes(ByVal lCubeID As Integer, ByVal bSelected As Boolean, ByVal sXMLMusterDimension As String, ByVal sField As String, ByVal sClasse As String) As Boolean Implements OLSysIInterop71._BIUpdate.bUpdateCubes
        ' Arguments are forwarded in the declared order, lCubeID first and sClasse last, and the
        ' Boolean result comes straight from TryUpdateCubes.
        Return _realBIUpdate.TryUpdateCubes(lCubeID, bSelected, sXMLMusterDimension, sField, sClasse)
    End Function

    ''' <summary>
    ''' The parameters are ByRef for the COM interface; this wrapper only reads them to forward
    ''' them.
    ''' </summary>
    Public Overloads Sub DeleteCubes(ByRef sClasse As String, ByRef sField As String) Implements OLSysIInterop71._BIUpdate.DeleteCubes
        _realBIUpdate.DeleteCubes(sClasse, sField)
    End Sub

    ''' <summary>
    ''' Setzt die Datenquelle des BIUpdate.
    ''' </summary>
    Public WriteOnly Property oDS As OLSysIInterop71.OLDataSource Implements OLSysIInterop71._BIUpdate.oDS
        Set(value As OLSysIInterop71.OLDataSource)
            ' value must be this namespace's OLDataSource, otherwise DirectCast throws
            ' InvalidCastException; Nothing passes the cast but then fails on GetRealObject.
            _realBIUpdate.MainDevice = DirectCast(value, OLDataSource).GetRealObject
		End Set
	End Property

	''' <summary>
	''' Universale Funktion für die Versionsunabhängigkeit.
	''' </summary>
	''' <param name="lFunction">Intern gemapptes Funktionskennzeichen</param>
	''' <param name="vntParams">Funktionsparameter gemäss Funktionskennzeichen</param>
	''' <returns>Rückgabe nach Funktionskennzeichen</returns>
	''' <remarks>in Klasen siehe OLEngineX.vntUniversal71</remarks>
	<MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)>
	Public Function vntUniversal71 _
	  (ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._BIUpdate.vntUniversal71
		' Any function code raises error 5, for example lFunction 2 yields "Nicht unterstützte
		' Funktion 2!".
		Select Case lFunction
			Case Else
				Err.Raise(5, "OLSysIInterop71._BIUpdate(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

		End Select
		Return Nothing
	End Function

End Class
End Namespace
