Imports Renlarex.OfficeLine.BusinessIntelligence

Namespace Interop80
''' ----------------------------------------------------------------------------------------------------
''' <summary>
''' Interop-Objekt für die OPZ-spezifischen Business-Intelligence-Eigenschaften.
''' </summary>
''' ----------------------------------------------------------------------------------------------------
<Runtime.InteropServices.ProgId("OLSysIInterop80.BIUpdate"), Runtime.InteropServices.Guid("e54d8bca-62db-4e74-9442-c764b1258511"), Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None), Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._BIUpdate))> _
Public Class BIUpdate
    Implements OLSysIInterop80.BIUpdate

#Region "Membervariablen"

    ''' <summary>
    ''' Wrapped business-intelligence object. Every COM call below is forwarded to it. A Nothing
    ''' passed to the second constructor only shows up at the first forwarded call.
    ''' </summary>
    Private _realBIUpdate As Renlarex.OfficeLine.BusinessIntelligence.BIUpdate
#End Region

#Region "Konstruktoren"

    ''' <summary>
    ''' COM clients create the object through its ProgId, which needs this parameterless
    ''' constructor. It builds its own BI object.
    ''' </summary>
    Public Sub New()

        Me._realBIUpdate = New Renlarex.OfficeLine.BusinessIntelligence.BIUpdate

    End Sub

    ''' <summary>
    ''' Wraps an existing .NET object instead of creating one, so caller and wrapper work on the
    ''' same instance.
    ''' </summary>
    Public Sub New(ByVal realBIUpdate As Renlarex.OfficeLine.BusinessIntelligence.BIUpdate)

        ' Das subjektiv behaftete .NET-Objekt zwischenspeichern
        Me._realBIUpdate = realBIUpdate

    End Sub

#End Region

#Region "öffentliche Eigenschaften"

    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Gibt .NET Objekt zurück.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------------------------------
    <Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.BusinessIntelligence.BIUpdate
        Get
            ' Hidden from COM. .NET code uses it to get from the wrapper back to the object it
            ' wraps.
            Return Me._realBIUpdate
        End Get
    End Property

#End Region

#Region "öffentliche Methoden"

    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Öffnet die Vorlage
    ''' </summary>
    ''' <param name="bMessage">Meldung in Meldungsliste (nicht unterstützt)</param>
    ''' <returns>DataSource. Aufruf DataSource.GetRealObject</returns>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------------------------------
    Public Function oOpenTemplate(ByRef bMessage As Boolean) As OLSysIInterop80.OLDataSource Implements OLSysIInterop80.BIUpdate.oOpenTemplate
        'Durch Methode BIUpDate.OpenTemplate Vorlage öffnen
        Return New OLDataSource(Renlarex.OfficeLine.BusinessIntelligence.BIUpdate.OpenTemplate(bMessage, Renlarex.OfficeLine.Data.DeviceBehavior.MainDevice))
    End Function

    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Legt neue Kubusdefinition in der Datenbank ab.
    ''' </summary>
    ''' <returns>True für Erfolg sonst False</returns>
    ''' <remarks>Die Kubusdefinitionen müssen im XML-Musterformat vorliegen.</remarks>
    ''' ----------------------------------------------------------------------------------------------------
    Public Function bInsertCubes(ByVal sClasse As String, ByVal sField As String,
     ByVal sTable As String, ByVal sCubesIDs As String) _
     As Boolean Implements OLSysIInterop80.BIUpdate.bInsertCubes

        ' The Boolean from TryInsertCubes is returned unchanged. Success or failure is decided by
        ' the wrapped object, not here.
        Return Me._realBIUpdate.TryInsertCubes(sClasse, sField, sTable, sCubesIDs)

    End Function


    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Aktualisiert vorhandene Kubusdefinition in der Datenbank.
    ''' </summary>
    ''' <returns>True für Erfolg sonst False</returns>
    ''' <remarks>Die Kubusdefinitionen müssen im XML-Musterformat vorliegen.</remarks>
    ''' ----------------------------------------------------------------------------------------------------
    Public Function bUpdateCubes(ByVal lCubeID As Integer, ByVal bSelected As Boolean, ByVal sXMLMusterDimension As String,
         ByVal sField As String,
         ByVal sClasse As String) As Boolean Implements OLSysIInterop80.BIUpdate.bUpdateCubes

        ' The arguments are handed on in a different order than sInsertCubes takes them: cube ID
        ' first, then selection, dimension XML, field and class.
        Return Me._realBIUpdate.TryUpdateCubes(lCubeID, bSelected, sXMLMusterDimension, sField, sClasse)

    End Function

    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Löscht alle Kubusdefinitionen des Felds sField und der Klasse sClasse 
    ''' </summary>
    ''' <param name="sClasse">Klasse die die zu löschenden Kubusdefinitionen benutzt</param>
    ''' <param name="sField">Feld, von dem die zu löschenden Kubusdefinitionen benutzt werden</param>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------------------------------
    Public Sub DeleteCubes(ByRef sClasse As String, ByRef sField As String) Implements OLSysIInterop80.BIUpdate.DeleteCubes

        ' sClasse and sField are declared ByRef for the COM interface. This wrapper neither reads
        ' nor changes them itself.
        Me._realBIUpdate.DeleteCubes(sClasse, sField)

    End Sub

#End Region

#Region "Eigenschaften"

    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Setzt die Datasource.
    ''' </summary>
    ''' <value>DataSource. Aufruf DataSource.GetRealObject</value>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------------------------------
    Public WriteOnly Property oDS() As OLSysIInterop80.OLDataSource Implements OLSysIInterop80.BIUpdate.oDS
        Set(ByVal Value As OLSysIInterop80.OLDataSource)

            ' DirectCast only accepts this assembly's OLDataSource wrapper. Any other object
            ' implementing the COM interface raises InvalidCastException. For Nothing, the call to
            ' GetRealObject raises NullReferenceException.
            Me._realBIUpdate.MainDevice = DirectCast(Value, Renlarex.OfficeLine.Interop80.OLDataSource).GetRealObject

        End Set
    End Property

#End Region

#Region "Universal80"

    ''' <summary>Universal80 aktuellste Version</summary>
    ''' <remarks>SYS_00_Konstanten.txt</remarks>
    ''' <history>
    ''' </history>
    Public Function vntUniversal80(ByVal lFunction As Integer, _
                                   ByRef vntParams As Array) As Object Implements OLSysIInterop80.BIUpdate.vntUniversal80



        '    Universal80-Methoden:
        '    Nach Universal80 auslagern:
        '    - selten genutzte Eigenschaften
        '    - Methoden (Löschmethoden .. wer gibt schon Daten frei?)

#Region "Std-Funktionen Universellmethode"

#End Region

        'Wenn hier ankommen, dann lFunction unbekannt
        Err.Raise(5, "OLSysIInterop80._BIUpdate(vntUniversal)", _
                  "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        ' Never reached, because Err.Raise throws. No lFunction values are handled, so every call
        ' ends in error 5 (invalid procedure call or argument).
        Return Nothing

    End Function

#End Region

End Class
End Namespace
