/*
 * Builds schema descriptions for thirteen tables, each named with a KHK prefix, through one static
 * method per table. Each method creates a new TableInfo, adds its columns with one AddColumn call
 * per column, and returns it. No state is shared, so the methods can be called in any order and
 * each call yields a fresh object. Every AddColumn call passes a name, an integer, a boolean, a
 * short, eight booleans and a CLR type. The seventh and eleventh arguments are false in every call
 * shown.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  public partial class MainEntityTableInfo : IEntityTableInfoProvider, Renlarex.OfficeLine.Data.Schema.ITableInfoProvider
  {
    /// <summary>
    /// Describes KHKPpsKalkSchemaCaptions. Only this table and KHKPpsKonverter have no Mandant
    /// column, so Variable is the only column here that sets the sixth argument.
    /// </summary>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoPpsKalkSchemaCaptions()
    {
      // Every method passes the table name and two true values to this constructor. A new instance
      // per call means callers never share or alter a cached description.
      Renlarex.OfficeLine.Data.Schema.ITableInfo ti = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKPpsKalkSchemaCaptions", true, true);
      // In every method the integer after the name counts up from 0 in call order without gaps.
      // The short is nonzero only on string columns, and here Variable's 20 equals the Variable
      // column of KHKPpsKalkSchemaPos.
      ti.AddColumn("Variable", 0, false, (short)20, false, true, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Bezeichnung", 1, false, (short)100, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Reserviert", 2, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      // Across all thirteen tables, Timestamp is the last column added and is typed byte[]. It is
      // the only column that sets the third and the eighth arguments.
      ti.AddColumn("Timestamp", 3, true, (short)0, false, false, false, true, false, false, false, false, typeof(byte[]));
      return (Renlarex.OfficeLine.Data.Schema.ITableInfo)ti;
    }

    /// <summary>
    /// Describes KHKPpsKalkSchemaKopf. KalkSchema and Mandant are the two columns that set the
    /// sixth argument.
    /// </summary>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoPpsKalkSchemaKopf()
    {
      Renlarex.OfficeLine.Data.Schema.ITableInfo ti = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKPpsKalkSchemaKopf", true, true);
      // The short 50 on KalkSchema recurs on KalkSchema in KHKPpsKalkSchemaPos and on Kalkschema
      // in KHKPpsKalkulationen.
      ti.AddColumn("KalkSchema", 0, false, (short)50, false, true, false, false, false, false, false, false, typeof(string));
      // Every Mandant column is a short with a zero length value and sets the sixth argument. No
      // other column sets the tenth argument.
      ti.AddColumn("Mandant", 1, false, (short)0, false, true, false, false, false, true, false, false, typeof(short));
      ti.AddColumn("Beschreibung", 2, false, (short)255, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Reserviert", 3, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("Timestamp", 4, true, (short)0, false, false, false, true, false, false, false, false, typeof(byte[]));
      return (Renlarex.OfficeLine.Data.Schema.ITableInfo)ti;
    }

    /// <summary>
    /// Describes KHKPpsKalkSchemaPlatzhalter. The sixth argument is set on Platzhalter and Mandant.
    /// </summary>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoPpsKalkSchemaPlatzhalter()
    {
      Renlarex.OfficeLine.Data.Schema.ITableInfo ti = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKPpsKalkSchemaPlatzhalter", true, true);
      // The short 3 matches the Platzhalter column of KHKPpsKalkSchemaPos.
      ti.AddColumn("Platzhalter", 0, false, (short)3, false, true, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Mandant", 1, false, (short)0, false, true, false, false, false, true, false, false, typeof(short));
      ti.AddColumn("Bezeichnung", 2, false, (short)50, true, false, false, false, false, false, false, false, typeof(string));
      // Wert is the only Decimal column in this table and sets the fifth argument.
      ti.AddColumn("Wert", 3, false, (short)0, true, false, false, false, false, false, false, false, typeof(Decimal));
      // Fixwert, WertAustausch and Vorgabewert are short columns with every boolean argument
      // false.
      ti.AddColumn("Fixwert", 4, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("WertAustausch", 5, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("Vorgabewert", 6, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("Timestamp", 7, true, (short)0, false, false, false, true, false, false, false, false, typeof(byte[]));
      return (Renlarex.OfficeLine.Data.Schema.ITableInfo)ti;
    }

    /// <summary>
    /// Describes KHKPpsKalkSchemaPos, the widest table among the Kalk schema tables, with sixteen
    /// columns. The sixth argument is set on KalkSchema, SchemaPosId and Mandant.
    /// </summary>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoPpsKalkSchemaPos()
    {
      Renlarex.OfficeLine.Data.Schema.ITableInfo ti = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKPpsKalkSchemaPos", true, true);
      ti.AddColumn("KalkSchema", 0, false, (short)50, false, true, false, false, false, false, false, false, typeof(string));
      // SchemaPosId sets the ninth argument. Only KalkId and BelAGPosID share this, and all three
      // are int columns that also set the sixth argument.
      ti.AddColumn("SchemaPosId", 1, false, (short)0, false, true, false, false, true, false, false, false, typeof(int));
      ti.AddColumn("Mandant", 2, false, (short)0, false, true, false, false, false, true, false, false, typeof(short));
      // SchemaPos is a separate short column. Unlike SchemaPosId, it sets neither the sixth nor
      // the ninth argument.
      ti.AddColumn("SchemaPos", 3, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("Ebene", 4, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      // Variable is the only string column here that sets neither the fifth nor the sixth
      // argument.
      ti.AddColumn("Variable", 5, false, (short)20, false, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Formel", 6, false, (short)255, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Bezeichnung", 7, false, (short)255, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Positionstyp", 8, false, (short)3, true, false, false, false, false, false, false, false, typeof(string));
      // Details and the four columns ending in Aenderbar are short columns with all boolean
      // arguments false.
      ti.AddColumn("Details", 9, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("TextAenderbar", 10, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("WertAenderbar", 11, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("ParameterAenderbar", 12, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("FormelAenderbar", 13, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("Platzhalter", 14, false, (short)3, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Timestamp", 15, true, (short)0, false, false, false, true, false, false, false, false, typeof(byte[]));
      return (Renlarex.OfficeLine.Data.Schema.ITableInfo)ti;
    }

    /// <summary>
    /// Describes KHKPpsKalkulationen. The sixth argument is set on KalkId, KalkIndex and Mandant.
    /// </summary>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoPpsKalkulationen()
    {
      Renlarex.OfficeLine.Data.Schema.ITableInfo ti = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKPpsKalkulationen", true, true);
      // KalkId sets the ninth argument. KalkIndex, the next column, sets only the sixth.
      ti.AddColumn("KalkId", 0, false, (short)0, false, true, false, false, true, false, false, false, typeof(int));
      ti.AddColumn("KalkIndex", 1, false, (short)0, false, true, false, false, false, false, false, false, typeof(int));
      ti.AddColumn("Mandant", 2, false, (short)0, false, true, false, false, false, true, false, false, typeof(short));
      ti.AddColumn("AngKalkId", 3, false, (short)0, true, false, false, false, false, false, false, false, typeof(int));
      ti.AddColumn("Typ", 4, false, (short)10, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Bezeichnung", 5, false, (short)50, true, false, false, false, false, false, false, false, typeof(string));
      // The column is named Kalkschema, with a lowercase s, and its name string is passed exactly
      // as written here.
      ti.AddColumn("Kalkschema", 6, false, (short)50, true, false, false, false, false, false, false, false, typeof(string));
      // ErstelltAm/ErstelltDurch and GeaendertAm/GeaendertDurch form matching pairs: a DateTime
      // column, then a string with short 128. All four set the fifth argument.
      ti.AddColumn("ErstelltAm", 7, false, (short)0, true, false, false, false, false, false, false, false, typeof(DateTime));
      ti.AddColumn("ErstelltDurch", 8, false, (short)128, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("GeaendertAm", 9, false, (short)0, true, false, false, false, false, false, false, false, typeof(DateTime));
      ti.AddColumn("GeaendertDurch", 10, false, (short)128, true, false, false, false, false, false, false, false, typeof(string));
      // SollIst is a short with every boolean argument false.
      ti.AddColumn("SollIst", 11, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("Timestamp", 12, true, (short)0, false, false, false, true, false, false, false, false, typeof(byte[]));
      return (Renlarex.OfficeLine.Data.Schema.ITableInfo)ti;
    }

    /// <summary>
    /// Describes KHKPpsKapGruppen. Here Mandant takes integer 0 and KapGruppe 1, the reverse of the
    /// order used by the Kalk schema tables.
    /// </summary>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoPpsKapGruppen()
    {
      Renlarex.OfficeLine.Data.Schema.ITableInfo ti = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKPpsKapGruppen", true, true);
      ti.AddColumn("Mandant", 0, false, (short)0, false, true, false, false, false, true, false, false, typeof(short));
      // The short 20 matches the KapGruppe column of KHKPpsKapGruppenRessourcen.
      ti.AddColumn("KapGruppe", 1, false, (short)20, false, true, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Bezeichnung1", 2, false, (short)50, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Bezeichnung2", 3, false, (short)50, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Matchcode", 4, false, (short)50, true, false, false, false, false, false, false, false, typeof(string));
      // Memo is a string with short 0 and the twelfth argument set. Memo, DimText and
      // Dimensionstext are the only columns that set the twelfth argument.
      ti.AddColumn("Memo", 5, false, (short)0, true, false, false, false, false, false, false, true, typeof(string));
      ti.AddColumn("Aktiv", 6, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("Timestamp", 7, true, (short)0, false, false, false, true, false, false, false, false, typeof(byte[]));
      return (Renlarex.OfficeLine.Data.Schema.ITableInfo)ti;
    }

    /// <summary>
    /// Describes KHKPpsKapGruppenRessourcen. Four columns set the sixth argument: Mandant,
    /// RessourceTyp, RessourceNummer and KapGruppe.
    /// </summary>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoPpsKapGruppenRessourcen()
    {
      Renlarex.OfficeLine.Data.Schema.ITableInfo ti = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKPpsKapGruppenRessourcen", true, true);
      ti.AddColumn("Mandant", 0, false, (short)0, false, true, false, false, false, true, false, false, typeof(short));
      ti.AddColumn("RessourceTyp", 1, false, (short)0, false, true, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("RessourceNummer", 2, false, (short)20, false, true, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("KapGruppe", 3, false, (short)20, false, true, false, false, false, false, false, false, typeof(string));
      // IstDefaultRessource is a short with all booleans false, while Position after it sets the
      // fifth argument.
      ti.AddColumn("IstDefaultRessource", 4, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("Position", 5, false, (short)0, true, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("Timestamp", 6, true, (short)0, false, false, false, true, false, false, false, false, typeof(byte[]));
      return (Renlarex.OfficeLine.Data.Schema.ITableInfo)ti;
    }

    /// <summary>
    /// Describes KHKPpsKonverter, which has no Mandant column. Konvertername and Konvertertyp set
    /// the sixth argument.
    /// </summary>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoPpsKonverter()
    {
      Renlarex.OfficeLine.Data.Schema.ITableInfo ti = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKPpsKonverter", true, true);
      // The shorts 100 and 3 on Konvertername and Konvertertyp recur in KHKPpsKonverterLog and
      // KHKPpsKonverterZuordnung.
      ti.AddColumn("Konvertername", 0, false, (short)100, false, true, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Konvertertyp", 1, false, (short)3, false, true, false, false, false, false, false, false, typeof(string));
      // Assembly is the only string column in these tables with a nonzero short that sets neither
      // the fifth nor the sixth argument, apart from Variable in KHKPpsKalkSchemaPos, Konvertertyp
      // in the log table and Ressourcenummer in KHKPpsRessourcenbelegung.
      ti.AddColumn("Assembly", 2, false, (short)255, false, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Timestamp", 3, true, (short)0, false, false, false, true, false, false, false, false, typeof(byte[]));
      return (Renlarex.OfficeLine.Data.Schema.ITableInfo)ti;
    }

    /// <summary>
    /// Describes KHKPpsKonverterLog. LogID and Mandant are the only columns that set the sixth
    /// argument.
    /// </summary>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoPpsKonverterLog()
    {
      Renlarex.OfficeLine.Data.Schema.ITableInfo ti = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKPpsKonverterLog", true, true);
      // LogID is an int that sets the sixth argument but not the ninth, unlike KalkId, SchemaPosId
      // and BelAGPosID.
      ti.AddColumn("LogID", 0, false, (short)0, false, true, false, false, false, false, false, false, typeof(int));
      ti.AddColumn("Mandant", 1, false, (short)0, false, true, false, false, false, true, false, false, typeof(short));
      // Konvertertyp here sets neither the fifth nor the sixth argument, whereas in
      // KHKPpsKonverter it sets the sixth.
      ti.AddColumn("Konvertertyp", 2, false, (short)3, false, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Konvertername", 3, false, (short)100, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Benutzer", 4, false, (short)100, true, false, false, false, false, false, false, false, typeof(string));
      // DatumZeit, Fehlercode and Fehlertext set the fifth argument.
      ti.AddColumn("DatumZeit", 5, false, (short)0, true, false, false, false, false, false, false, false, typeof(DateTime));
      ti.AddColumn("Fehlercode", 6, false, (short)0, true, false, false, false, false, false, false, false, typeof(int));
      ti.AddColumn("Fehlertext", 7, false, (short)255, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Funktion", 8, false, (short)100, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Timestamp", 9, true, (short)0, false, false, false, true, false, false, false, false, typeof(byte[]));
      return (Renlarex.OfficeLine.Data.Schema.ITableInfo)ti;
    }

    /// <summary>
    /// Describes KHKPpsKonverterZuordnung. The sixth argument is set on Konvertername,
    /// Konvertertyp, ImportserverId and Mandant.
    /// </summary>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoPpsKonverterZuordnung()
    {
      Renlarex.OfficeLine.Data.Schema.ITableInfo ti = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKPpsKonverterZuordnung", true, true);
      ti.AddColumn("Konvertername", 0, false, (short)100, false, true, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Konvertertyp", 1, false, (short)3, false, true, false, false, false, false, false, false, typeof(string));
      // ImportserverId is an int that sets the sixth argument.
      ti.AddColumn("ImportserverId", 2, false, (short)0, false, true, false, false, false, false, false, false, typeof(int));
      ti.AddColumn("Mandant", 3, false, (short)0, false, true, false, false, false, true, false, false, typeof(short));
      ti.AddColumn("Dateiname", 4, false, (short)255, true, false, false, false, false, false, false, false, typeof(string));
      // Aktiv is a short with all booleans false, as is Aktiv in KHKPpsKapGruppen.
      ti.AddColumn("Aktiv", 5, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("Timestamp", 6, true, (short)0, false, false, false, true, false, false, false, false, typeof(byte[]));
      return (Renlarex.OfficeLine.Data.Schema.ITableInfo)ti;
    }

    /// <summary>
    /// Describes KHKPpsRessourcenAGPositionen. BelAGPosID and Mandant set the sixth argument.
    /// </summary>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoPpsRessourcenAGPositionen()
    {
      Renlarex.OfficeLine.Data.Schema.ITableInfo ti = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKPpsRessourcenAGPositionen", true, true);
      // BelAGPosID sets the ninth argument, like KalkId and SchemaPosId.
      ti.AddColumn("BelAGPosID", 0, false, (short)0, false, true, false, false, true, false, false, false, typeof(int));
      ti.AddColumn("Mandant", 1, false, (short)0, false, true, false, false, false, true, false, false, typeof(short));
      // BelPosID is an int that sets the fifth argument.
      ti.AddColumn("BelPosID", 2, false, (short)0, true, false, false, false, false, false, false, false, typeof(int));
      ti.AddColumn("Position", 3, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("RessourceTypAg", 4, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      // The short 31 on RessourcenummerAg also appears on Ressourcenummer in
      // KHKPpsRessourcenbelegung and on Artikelnummer in KHKPpsRessourcenkopf.
      ti.AddColumn("RessourcenummerAg", 5, false, (short)31, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Matchcode", 6, false, (short)50, true, false, false, false, false, false, false, false, typeof(string));
      // Dimensionstext follows the Memo pattern: a string with short 0 and the twelfth argument
      // set.
      ti.AddColumn("Dimensionstext", 7, false, (short)0, true, false, false, false, false, false, false, true, typeof(string));
      ti.AddColumn("IstMainAGPos", 8, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("Leistungsgrad", 9, false, (short)0, true, false, false, false, false, false, false, false, typeof(Decimal));
      ti.AddColumn("Wartezeittext", 10, false, (short)13, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Wartezeit", 11, false, (short)0, true, false, false, false, false, false, false, false, typeof(Decimal));
      ti.AddColumn("Timestamp", 12, true, (short)0, false, false, false, true, false, false, false, false, typeof(byte[]));
      return (Renlarex.OfficeLine.Data.Schema.ITableInfo)ti;
    }

    /// <summary>
    /// Describes KHKPpsRessourcenbelegung. Only BelegungID and Mandant set the sixth argument.
    /// </summary>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoPpsRessourcenbelegung()
    {
      Renlarex.OfficeLine.Data.Schema.ITableInfo ti = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKPpsRessourcenbelegung", true, true);
      // BelAgPosID and BelPosId are int columns with every boolean argument false. The name casing
      // differs from BelAGPosID and BelPosID in KHKPpsRessourcenAGPositionen.
      ti.AddColumn("BelAgPosID", 0, false, (short)0, false, false, false, false, false, false, false, false, typeof(int));
      ti.AddColumn("BelPosId", 1, false, (short)0, false, false, false, false, false, false, false, false, typeof(int));
      ti.AddColumn("BelegungID", 2, false, (short)0, false, true, false, false, false, false, false, false, typeof(int));
      ti.AddColumn("Mandant", 3, false, (short)0, false, true, false, false, false, true, false, false, typeof(short));
      // Belegungsstart leaves the fifth argument false, while BelegungsEnde and DauerSekunden set
      // it.
      ti.AddColumn("Belegungsstart", 4, false, (short)0, false, false, false, false, false, false, false, false, typeof(DateTime));
      ti.AddColumn("BelegungsEnde", 5, false, (short)0, true, false, false, false, false, false, false, false, typeof(DateTime));
      ti.AddColumn("DauerSekunden", 6, false, (short)0, true, false, false, false, false, false, false, false, typeof(Decimal));
      ti.AddColumn("RessourceTyp", 7, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("Ressourcenummer", 8, false, (short)31, false, false, false, false, false, false, false, false, typeof(string));
      // BelId, RessourceTyp and Belegungstatus are non-string columns with every boolean argument
      // false.
      ti.AddColumn("BelId", 9, false, (short)0, false, false, false, false, false, false, false, false, typeof(int));
      ti.AddColumn("WartezeitSekunden", 10, false, (short)0, true, false, false, false, false, false, false, false, typeof(Decimal));
      ti.AddColumn("Belegungstatus", 11, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("Timestamp", 12, true, (short)0, false, false, false, true, false, false, false, false, typeof(byte[]));
      return (Renlarex.OfficeLine.Data.Schema.ITableInfo)ti;
    }

    /// <summary>
    /// Describes KHKPpsRessourcenkopf, the widest table here, with thirty-two columns added under
    /// integers 0 through 31.
    /// </summary>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoPpsRessourcenkopf()
    {
      Renlarex.OfficeLine.Data.Schema.ITableInfo ti = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKPpsRessourcenkopf", true, true);
      // Artikelnummer, Variante and Mandant set the sixth argument, and AuspraegungID does so
      // further down.
      ti.AddColumn("Artikelnummer", 0, false, (short)31, false, true, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Variante", 1, false, (short)4, false, true, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Mandant", 2, false, (short)0, false, true, false, false, false, true, false, false, typeof(short));
      ti.AddColumn("Bezeichnung1", 3, false, (short)50, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Bezeichnung2", 4, false, (short)50, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Matchcode", 5, false, (short)50, true, false, false, false, false, false, false, false, typeof(string));
      // Memo, like DimText below, is a string with short 0 and the twelfth argument set.
      ti.AddColumn("Memo", 6, false, (short)0, true, false, false, false, false, false, false, true, typeof(string));
      ti.AddColumn("Zeichnungsnummer", 7, false, (short)50, true, false, false, false, false, false, false, false, typeof(string));
      // The paired Von/Bis columns (VonMenge, BisMenge, VonDatum, BisDatum) all set the fifth
      // argument.
      ti.AddColumn("VonMenge", 8, false, (short)0, true, false, false, false, false, false, false, false, typeof(Decimal));
      ti.AddColumn("BisMenge", 9, false, (short)0, true, false, false, false, false, false, false, false, typeof(Decimal));
      ti.AddColumn("VonDatum", 10, false, (short)0, true, false, false, false, false, false, false, false, typeof(DateTime));
      ti.AddColumn("BisDatum", 11, false, (short)0, true, false, false, false, false, false, false, false, typeof(DateTime));
      // IstOffen and IstFremdfertigung are short columns with every boolean false. IstDefault
      // further down sets the fifth argument.
      ti.AddColumn("IstOffen", 12, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("Klassenummer", 13, false, (short)31, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("IstFremdfertigung", 14, false, (short)0, false, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("KundenKto", 15, false, (short)20, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("VariantenID", 16, false, (short)0, true, false, false, false, false, false, false, false, typeof(int));
      ti.AddColumn("IstDefault", 17, false, (short)0, true, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("Preisfindung", 18, false, (short)2, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Variantengruppe", 19, false, (short)10, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("Menge", 20, false, (short)0, true, false, false, false, false, false, false, false, typeof(Decimal));
      ti.AddColumn("VKPreis", 21, false, (short)0, true, false, false, false, false, false, false, false, typeof(Decimal));
      ti.AddColumn("Fertigdatum", 22, false, (short)0, true, false, false, false, false, false, false, false, typeof(DateTime));
      ti.AddColumn("LieferBelID", 23, false, (short)0, true, false, false, false, false, false, false, false, typeof(int));
      ti.AddColumn("Status", 24, false, (short)2, true, false, false, false, false, false, false, false, typeof(string));
      ti.AddColumn("StatIndex", 25, false, (short)0, true, false, false, false, false, false, false, false, typeof(short));
      // AuspraegungID sets the sixth argument without the fifth, although it sits among columns
      // that set the fifth.
      ti.AddColumn("AuspraegungID", 26, false, (short)0, false, true, false, false, false, false, false, false, typeof(int));
      // DimText is the second string column here with short 0 and the twelfth argument set.
      ti.AddColumn("DimText", 27, false, (short)0, true, false, false, false, false, false, false, true, typeof(string));
      ti.AddColumn("Produktionszeit", 28, false, (short)0, true, false, false, false, false, false, false, false, typeof(short));
      ti.AddColumn("UmrechnungsfaktorPZ", 29, false, (short)0, true, false, false, false, false, false, false, false, typeof(Decimal));
      ti.AddColumn("Sprache", 30, false, (short)3, true, false, false, false, false, false, false, false, typeof(string));
      // Timestamp takes integer 31 as the last column. It keeps the same argument pattern it has
      // in every other table.
      ti.AddColumn("Timestamp", 31, true, (short)0, false, false, false, true, false, false, false, false, typeof(byte[]));
      return (Renlarex.OfficeLine.Data.Schema.ITableInfo)ti;
    }
  }
}
