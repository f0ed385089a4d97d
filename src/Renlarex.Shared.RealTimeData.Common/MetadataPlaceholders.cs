using System;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Stellt Konstanten zum Einfügen von Ersetzungs-Markierungen in Metadaten-Ausdrücken, abweichend zum Format der VBExcel Formel-Hilfsmittel, zur Verfügung
    /// </summary>
    public class MetadataPlaceholders
    {

        #region Constants

        #region 'Private
        /// <summary>
        /// Begin des Platzhalters
        /// </summary>
        public const string OpenPlaceholder = "$[";

        /// <summary>
        /// Schließende Klammern
        /// </summary>
        public const string ClosingBrackets = ")]";

        #endregion

        #region "Functions"

        /// <summary>
        /// Markierung für einen Aufruf einer Funktion
        /// </summary>
        public const string FunctionCall = "$[Call(";

        /// <summary>
        /// Platzhalter für Parameter
        /// </summary>
        public const string IfParameterExists = "$[IfParameterExists(";

        /// <summary>
        /// Markierung für einen Filteraufruf
        /// </summary>
        public const string AppendAndParameterFromTo = "$[AppendAndParameterFromTo(";

        /// <summary>
        /// Platzhalter für Parameter
        /// </summary>
        public const string ParameterValueList = "$[ParameterValueList(";


        #endregion

        #region --- Global

        /// <summary>
        /// Platzhalter für das aktuelle Datum
        /// </summary>
        public const string CurrentDate = "$[CurrentDate]";

        /// <summary>
        /// Platzhalter für die Eigenwährung
        /// </summary>
        public const string Eigenwaehrung = "$[Eigenwaehrung]";

        /// <summary>
        /// Platzhalter für den Filtertyp
        /// </summary>
        public const string FilterType = "$[FilterType(";

        /// <summary>
        /// Platzhalter für den Filterwert
        /// </summary>
        public const string FilterValue = "$[FilterValue(";

        /// <summary>
        /// Platzhalter für das erweiterte Zusatzfilterkriterium
        /// </summary>
        public const string FilterValue2 = "$[FilterValue2(";

        /// <summary>
        /// Platzhalter für das Geschäftsjahr, z.B. '2012'
        /// </summary>
        public const string GeschaeftsJahr = "$[GeschaeftsJahr]";

        /// <summary>
        /// Platzhalter für ein Mandanten-Attribut
        /// </summary>
        public const string GetString = "$[GetString(";

        /// <summary>
        /// The GetString argument list may hold word characters, commas and hyphens; most other
        /// patterns allow only word characters and commas.
        /// </summary>
        public const string GetStringRegex = @"\$\[GetString\([\w,-]+\)\]";

        /// <summary>
        /// Platzhalter für eine Umgebungsvariable
        /// </summary>
        public const string GetConstant = "$[GetConstant(";

        /// <summary>
        /// Matches the complete token including its closing ")]", whereas GetConstant is only the
        /// opening part used for building or finding the token.
        /// </summary>
        public const string GetConstantRegex = @"\$\[GetConstant\([\w,]+\)\]";

        public const string GetMandantProperty = "$[GetMandantProperty(";

        public const string GetMandantPropertyRegex = @"\$\[GetMandantProperty\([\w,]+\)\]";

        /// <summary>
        /// The Mandant placeholder appears both without arguments and, in this pattern, with a
        /// parenthesised argument list.
        /// </summary>
        public const string MandantRegex = @"\$\[Mandant\([\w,]+\)\]";

        public const string UserDefinedRegex = @"\$\[UserDefinedFieldsList\([\w,]+\)\]";

        /// <summary>
        /// The constant name is spelled as it stands, while its text begins the
        /// UserDefinedFieldsList token that UserDefinedRegex matches.
        /// </summary>
        public const string GetUserDefindeFieldsList = "$[UserDefinedFieldsList(";

        /// <summary>
        /// Platzhalter für die Innenverbindung bei Detail Tabellen
        /// </summary>
        public const string InnerClause = "$[InnerClause]";

        /// <summary>
        /// Platzhalter für das Schlüsselfeld, zB $[KeyField(0)]
        /// </summary>
        public const string KeyField = "$[KeyField(";

        /// <summary>
        /// Matches only numeric arguments, for example "$[KeyField(0)]"; a name inside the
        /// parentheses is not matched.
        /// </summary>
        public const string KeyFieldRegex = @"\$\[KeyField\(\d+\)\]";

        /// <summary>
        /// Platzhalter für den Wert eines VergabeEingangsfeldes
        /// </summary>
        public const string FieldValue = "$[FieldValue(";

        /// <summary>
        /// FieldValue takes exactly one word argument; a comma inside the parentheses does not
        /// match.
        /// </summary>
        public const string FieldValueRegex = @"\$\[FieldValue\(\w+\)\]";

        /// <summary>
        /// Platzhalter für den Schlüssel des aktuellen Datensatzes
        /// </summary>
        public const string KeyValue = "$[KeyValue]";

        /// <summary>
        /// Platzhalter für die Lizenzierung - SYSTEM
        /// von Interesse für den Systemsteuerungs-View;
        /// </summary>
        public const string LicenceSystem = "$[LicenceSystem]";

        /// <summary>
        /// Platzhalter für die Lizenzierung - ABF
        /// von Interesse für den Systemsteuerungs-View;
        /// </summary>
        public const string LicenceAbf = "$[LicenceAbf]";

        /// <summary>
        /// Platzhalter für die Lizenzierung - PPS
        /// von Interesse für den Systemsteuerungs-View;
        /// </summary>
        public const string LicencePps = "$[LicencePps]";

        /// <summary>
        /// Platzhalter für die Lizenzierung - REWE
        /// von Interesse für den Systemsteuerungs-View;
        /// </summary>
        public const string LicenceRewe = "$[LicenceRewe]";

        /// <summary>
        /// Platzhalter für die Lizenzierung - WAWI1
        /// von Interesse für den Systemsteuerungs-View;
        /// </summary>
        public const string LicenceWawi = "$[LicenceWawi]";

        /// <summary>
        /// Platzhalter für die Lizenzierung - WAWI2
        /// von Interesse für den Systemsteuerungs-View;
        /// </summary>
        public const string LicenceWawi2 = "$[LicenceWawi2]";

        /// <summary>
        /// Platzhalter für die Lizenzierung - WebClient
        /// von Interesse für den Systemsteuerungs-View;
        /// </summary>
        public const string LicenceWebClient = "$[LicenceWebClient]";

        /// <summary>
        /// Ländercode zb: DE = Deutschland,FR = Frankreich,NL = Niederlande, CH = Schweiz, AT = Österreich
        /// </summary>
        public const string Country = "$[Country]";

        /// <summary>
        /// Mandantenkürzel
        /// </summary>
        public const string Mandant = "$[Mandant]";

        /// <summary>
        /// Platzhalter für einen Parameter
        /// </summary>
        public const string ParameterValue = "$[ParameterValue(";

        /// <summary>
        /// Platzhalter für einen Schlüssel des Parent-Datensatzes
        /// </summary>
        public const string ParentKeyField = "$[ParentKeyField(";

        public const string ParentKeyFieldRegex = @"\$\[ParentKeyField\([\w,]+\)\]";

        /// <summary>
        /// Platzhalter für den Filtertyp des ParentLinks..
        /// </summary>
        public const string ParentLinkFilterType = "$[ParentLinkFilterType(";

        /// <summary>
        /// Platzhalter für den Filterwert des ParentLinks.
        /// </summary>
        public const string ParentLinkFilterValue = "$[ParentLinkFilterValue(";

        /// <summary>
        /// Platzhalter für das erweiterte Zusatzfilterkriterium des ParentLinks..
        /// </summary>
        public const string ParentLinkFilterValue2 = "$[ParentLinkFilterValue2(";

        /// <summary>
        /// Platzhalter für eine Part-Guid eines im GUI selektierten Elements, zB $[PartGuid]
        /// </summary>
        public const string PartGuid = "$[PartGuid]";

        /// <summary>
        /// Platzhalter für die aktuelle Periode
        /// </summary>
        public const string Periode = "$[Periode]";

        /// <summary>
        /// Platzhalter für den aktuellen Periodenstart
        /// </summary>
        public const string PeriodeStart = "$[PeriodeStart]";

        /// <summary>
        /// Platzhalter für das aktuelle Periodenende
        /// </summary>
        public const string PeriodeEnde = "$[PeriodeEnde]";

        /// <summary>
        /// Platzhalter für den Start der operativen Periodenperiode
        /// </summary>
        public const string PeriodeStartOperativ = "$[PeriodeStartOperativ]";

        /// <summary>
        /// Platzhalter für das Ende der operativen Periodenperiode
        /// </summary>
        public const string PeriodeEndeOperativ = "$[PeriodeEndeOperativ]";

        /// <summary>
        /// Platzhalter für den Start der Vorjahresperiode
        /// </summary>
        public const string PeriodeStartVorjahr = "$[PeriodeStartVorjahr]";

        /// <summary>
        /// Platzhalter für das Ende der Vorjahresperiode
        /// </summary>
        public const string PeriodeEndeVorjahr = "$[PeriodeEndeVorjahr]";

        /// <summary>
        /// Platzhalter für den Start der operativen Vorjahresperiodenperiode
        /// </summary>
        public const string PeriodeStartOperativVorjahr = "$[PeriodeStartOperativVorjahr]";

        /// <summary>
        /// Platzhalter für das Ende der operativen Vorjahresperiodenperiode
        /// </summary>
        public const string PeriodeEndeOperativVorjahr = "$[PeriodeEndeOperativVorjahr]";

        /// <summary>
        /// Platzhalter für die im Statistik Designer ausgewählte Gruppe.
        /// </summary>
        public const string SelectedCategory = "$[SelectedCategory]";

        /// <summary>
        /// Platzhalter für Ampelparameter
        /// </summary>
        public const string TrafficLightParameter1 = "$[TrafficLightParameter1]";

        /// <summary>
        /// Platzhalter für Ampelparameter
        /// </summary>
        public const string TrafficLightParameter2 = "$[TrafficLightParameter2]";

        /// <summary>
        /// Platzhalter für den Benutzernamen
        /// </summary>
        public const string UserName = "$[UserName]";

        /// <summary>
        /// Platzhalter für die ChartSeriesNumber
        /// Siehe Statistik TimeTable
        /// </summary>
        public const string ChartSeriesNumber = "$[ChartSeriesNumber]";

        /// <summary>
        /// Markierung für einen Parameter
        /// </summary>
        public const string Parameter = "$[Parameter(";

        /// <summary>
        /// Matches the whole parameter token with one or more comma-separated word arguments; an
        /// empty argument list does not match.
        /// </summary>
        public const string ParameterRegex = @"\$\[Parameter\([\w,]+\)\]";

        /// <summary>
        /// Platzhalter für ein Feld der Version von dem Absender-Partner, z.B. '1.0'
        /// </summary>
        public const string SenderField = "$[SenderField(";

        public const string SenderFieldRegex = @"\$\[SenderField\([\w,]+\)\]";

        /// <summary>
        /// Platzhalter für RecordCount
        /// </summary>
        public const string RecordCount = "$[RecordCount]";

        #endregion

        #region Datenbank/CrossPartner

        /// <summary>
        /// Platzhalter für Datenbank
        /// </summary>
        public const string DatabaseRegex = @"\$\[Database\([\w,]+\)\]";

        #endregion

        /// <summary>
        /// Platzhalter für Wawi
        /// </summary>
        public const string ApplicationName = "$[ApplicationName]";

        #endregion
    }
}
