Imports System.Runtime.CompilerServices
Imports Renlarex.OfficeLine.Engine

''' <summary>
''' Die Mandanten-Einstellungen der Produktion (Pps*), gelesen über PropertiesAllUsers.
''' </summary>
''' <remarks>
''' 50750 (Zeitformat) und 50830 bis 50832 stehen so in ZeitKonvertierung und Konstanten; die übrigen
''' Eigenschafts-Nummern sind in diesem Modul festgelegt.
''' </remarks>
Public Module PpsMandantProperties

#Region "Konstanten"

    Public Const PropertyZeitformat As Integer = 50750
    Public Const PropertyZeitformatTrennzeichen As Integer = 50751
    Public Const PropertyMekBerechnung As Integer = Konstanten.MandantenPropertyMerkberechnung
    Public Const PropertyFaGemeinkostenZuschlagsArt As Integer = Konstanten.MandantenPropertyGemeinkostenzuschlag
    Public Const PropertyTeilfertigmeldungKostenberechnungsArt As Integer = Konstanten.MandantenPropertyTeilFM
    Public Const PropertyKostenberechnungsBasis As Integer = 50833
    Public Const PropertyEinstandspreisBasisAlternativ As Integer = 50834
    Public Const PropertyPositionExternAuto As Integer = 50870
    Public Const PropertyPositionExternPraefix As Integer = 50871
    Public Const PropertyPositionExternSuffix As Integer = 50872
    Public Const PropertyPositionExternStartwert As Integer = 50873
    Public Const PropertyPositionExternStep As Integer = 50874
    Public Const PropertyPositionExternLaenge As Integer = 50875
    Public Const PropertyPositionExternTrennzeichen As Integer = 50876
    Public Const PropertySeriennummernvergabe As Integer = 50880
    Public Const PropertySeriennummerPraefix As Integer = 50881
    Public Const PropertySeriennummerSuffix As Integer = 50882

#End Region

#Region "Zeiten"

    ''' <summary>
    ''' Die Basis der Minuten in Zeittexten: 60 (Stunden/Minuten) oder 100 (Dezimalstunden).
    ''' </summary>
    <Extension()>
    Public Function PpsZeitformat(ByVal properties As PropertiesAllUsers, ByVal defaultValue As Integer) As Integer
        Return properties.GetInt32(PropertyZeitformat, defaultValue)
    End Function

    ''' <summary>
    ''' Das Trennzeichen zwischen Tagen, Stunden, Minuten und Sekunden in Zeittexten.
    ''' </summary>
    <Extension()>
    Public Function PpsZeitformatTrennzeichen(ByVal properties As PropertiesAllUsers, ByVal defaultValue As String) As String
        Return properties.GetString(PropertyZeitformatTrennzeichen, defaultValue)
    End Function

#End Region

#Region "Kosten"

    <Extension()>
    Public Function PpsMekBerechnung(ByVal properties As PropertiesAllUsers) As Int16
        Return properties.GetInt16(PropertyMekBerechnung)
    End Function

    <Extension()>
    Public Function PpsFaGemeinkostenZuschlagsArt(ByVal properties As PropertiesAllUsers) As Int16
        Return properties.GetInt16(PropertyFaGemeinkostenZuschlagsArt)
    End Function

    <Extension()>
    Public Function PpsTeilfertigmeldungKostenberechnungsArt(ByVal properties As PropertiesAllUsers) As Int16
        Return properties.GetInt16(PropertyTeilfertigmeldungKostenberechnungsArt)
    End Function

    ''' <summary>
    ''' Die Preisbasis der Komponenten (Konstanten.PreisBasis).
    ''' </summary>
    <Extension()>
    Public Function PpsKostenberechnungsBasis(ByVal properties As PropertiesAllUsers) As Int16
        Return properties.GetInt16(PropertyKostenberechnungsBasis)
    End Function

    ''' <summary>
    ''' Die Preisbasis des Einstandspreises ohne MEK-Berechnung (Konstanten.PreisBasis).
    ''' </summary>
    <Extension()>
    Public Function PpsEinstandspreisBasisAlternativ(ByVal properties As PropertiesAllUsers) As Int16
        Return properties.GetInt16(PropertyEinstandspreisBasisAlternativ)
    End Function

#End Region

#Region "Externe Positionsnummer"

    <Extension()>
    Public Function PpsPositionExternAuto(ByVal properties As PropertiesAllUsers) As Boolean
        Return properties.GetBoolean(PropertyPositionExternAuto)
    End Function

    <Extension()>
    Public Function PpsPositionExternPraefix(ByVal properties As PropertiesAllUsers) As String
        Return properties.GetString(PropertyPositionExternPraefix, String.Empty)
    End Function

    <Extension()>
    Public Function PpsPositionExternSuffix(ByVal properties As PropertiesAllUsers) As String
        Return properties.GetString(PropertyPositionExternSuffix, String.Empty)
    End Function

    <Extension()>
    Public Function PpsPositionExternStartwert(ByVal properties As PropertiesAllUsers) As Int16
        Return properties.GetInt16(PropertyPositionExternStartwert)
    End Function

    <Extension()>
    Public Function PpsPositionExternStep(ByVal properties As PropertiesAllUsers) As Int16
        Return properties.GetInt16(PropertyPositionExternStep)
    End Function

    <Extension()>
    Public Function PpsPositionExternLaenge(ByVal properties As PropertiesAllUsers) As Int16
        Return properties.GetInt16(PropertyPositionExternLaenge)
    End Function

    <Extension()>
    Public Function PpsPositionExternTrennzeichen(ByVal properties As PropertiesAllUsers) As String
        Return properties.GetString(PropertyPositionExternTrennzeichen, String.Empty)
    End Function

#End Region

#Region "Seriennummern"

    <Extension()>
    Public Function PpsSeriennummernvergabe(ByVal properties As PropertiesAllUsers) As Boolean
        Return properties.GetBoolean(PropertySeriennummernvergabe)
    End Function

    <Extension()>
    Public Function PpsSeriennummerPraefix(ByVal properties As PropertiesAllUsers) As String
        Return properties.GetString(PropertySeriennummerPraefix, String.Empty)
    End Function

    <Extension()>
    Public Function PpsSeriennummerSuffix(ByVal properties As PropertiesAllUsers) As String
        Return properties.GetString(PropertySeriennummerSuffix, String.Empty)
    End Function

#End Region

End Module
