/*
 * Maps one row of a PPS feedback record onto the generic field store of EntityItem, reading and
 * writing every column through the base getters and the string indexer, keyed by the FieldID
 * constants. The row is identified by three parts, RueckmeldungID, BatchID and Mandant, and the
 * same three constants build the filter in Fetch and the key item in Delete. Most nullable columns
 * have a nullable property plus a hidden "Value" companion that reads the same column through the
 * non-nullable base getter. Flag columns are stored as short values and exposed as bool. The
 * static factory methods pass the item and the caller's IEntityAdapter through, and every database
 * access goes through that adapter.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// The Serializable attribute lets runtime formatters serialize instances of this class; the
    /// fields inherited from EntityItem must be serializable too for that to succeed.
    /// </summary>
    [Serializable()]
    public class PpsRueckmeldungenItem : EntityItem
    {
        /// <summary>
        /// Each constant is the key used by the indexer and by the base getters for one column, and
        /// Fetch also uses these constants as clause parameter names. Changing one string changes
        /// both the stored key and the query filter for that column, so it has to keep matching the
        /// column name the adapter expects.
        /// </summary>
        public const string RueckmeldungIDFieldID = "RueckmeldungID";
        public const string BatchIDFieldID = "BatchID";
        /// <summary>
        /// Mandant is the third key part alongside RueckmeldungID and BatchID; Fetch filters on all
        /// three and Delete sets all three.
        /// </summary>
        public const string MandantFieldID = "Mandant";
        public const string TypFieldID = "Typ";
        public const string BelIDFieldID = "BelID";
        public const string BelPosIDFieldID = "BelPosID";
        public const string ArbeitsplatznummerFieldID = "Arbeitsplatznummer";
        public const string MitarbeiternummerFieldID = "Mitarbeiternummer";
        public const string ArtikelnummerFieldID = "Artikelnummer";
        public const string IstRuestenFieldID = "IstRuesten";
        public const string DatumZeitStartFieldID = "DatumZeitStart";
        public const string DatumZeitEndeFieldID = "DatumZeitEnde";
        public const string MengeFieldID = "Menge";
        public const string MengeGutFieldID = "MengeGut";
        public const string IstEndeFieldID = "IstEnde";
        public const string AuspraegungIDFieldID = "AuspraegungID";
        public const string PlatzIDFieldID = "PlatzID";
        public const string LagerJobIDFieldID = "LagerJobID";
        public const string RueckmeldungIDVerursacherFieldID = "RueckmeldungIDVerursacher";
        public const string StatusFieldID = "Status";
        public const string MeldungFieldID = "Meldung";
        public const string IstArbeitsplatzkostenFieldID = "IstArbeitsplatzkosten";
        public const string IstLohnkostenFieldID = "IstLohnkosten";
        public const string IstEinzelpreisFieldID = "IstEinzelpreis";
        public const string EinzelpreisManuellFieldID = "EinzelpreisManuell";
        public const string IstGesamtpreisFieldID = "IstGesamtpreis";
        public const string WKzFieldID = "WKz";
        public const string TextFieldID = "Text";
        public const string LieferantFieldID = "Lieferant";
        public const string IstApkostenRuestenFieldID = "IstApkostenRuesten";
        public const string IstApkostenBetriebFieldID = "IstApkostenBetrieb";
        public const string IstLokostenRuestenFieldID = "IstLokostenRuesten";
        public const string IstLokostenBetriebFieldID = "IstLokostenBetrieb";
        public const string IstApkostenRuestenGesFieldID = "IstApkostenRuestenGes";
        public const string IstApkostenBetriebGesFieldID = "IstApkostenBetriebGes";
        public const string IstLokostenRuestenGesFieldID = "IstLokostenRuestenGes";
        public const string IstLokostenBetriebGesFieldID = "IstLokostenBetriebGes";
        public const string StillstandnummerFieldID = "Stillstandnummer";
        public const string ZusatzkostenFieldID = "Zusatzkosten";
        public const string PauseFieldID = "Pause";
        public const string IstPausenabzugFieldID = "IstPausenabzug";
        public const string LagerBuchIDFieldID = "LagerBuchID";
        public const string ProjektFieldID = "Projekt";
        public const string FibuUebergabeFieldID = "FibuUebergabe";
        public const string SchwundFieldID = "Schwund";
        public const string WerkzeugnummerFieldID = "Werkzeugnummer";
        public const string IstEinmalPreisFieldID = "IstEinmalPreis";
        public const string ArbeitsplatzanteilFieldID = "Arbeitsplatzanteil";
        public const string LohnanteilFieldID = "Lohnanteil";
        public const string IstManuellFieldID = "IstManuell";
        public const string ReferenzFieldID = "Referenz";
        public const string StatusBatchFieldID = "StatusBatch";
        public const string UserErstelltFieldID = "UserErstellt";
        public const string UsergeaendertFieldID = "Usergeaendert";
        public const string DatumerstelltFieldID = "Datumerstellt";
        public const string DatumgeaendertFieldID = "Datumgeaendert";
        public const string UnterRmAutoFieldID = "UnterRmAuto";
        public const string IstVerursacherManuellFieldID = "IstVerursacherManuell";
        /// <summary>
        /// Timestamp is the only column read through GetBytes, so it is the only byte-array column
        /// of the item.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
    
        #region Constructor
        /// <summary>
        /// Creates an item with no field assigned; the key parts have to be set through their
        /// setters before the item names a specific row.
        /// </summary>
        public PpsRueckmeldungenItem()
        {
        }

        /// <summary>
        /// Sets only the three key parts and leaves every other column unassigned; Create and
        /// Delete both build their items through this constructor.
        /// </summary>
        public PpsRueckmeldungenItem(int rueckmeldungID, int batchID, short mandant)
        {
            RueckmeldungID = rueckmeldungID;
            BatchID = batchID;
            Mandant = mandant;
        }

        /// <summary>
        /// Copies all columns from the source through Clone and then resets two of the three key
        /// parts. The resets have to come after Clone, because Clone would otherwise overwrite them
        /// with the source's values. For example, a source keyed (17, 3, 1) yields a copy keyed (0,
        /// 0, 1), which keeps the Mandant and every non-key column.
        /// </summary>
        public PpsRueckmeldungenItem(PpsRueckmeldungenItem source)
        {
            this.Clone(source);
            this.RueckmeldungID = 0;
            this.BatchID = 0;
        }
    
        #endregion
    

        #region Fields

        /// <summary>
        /// Key part read with the non-nullable GetInt32, unlike the nullable ID columns further
        /// down, because the key is always assigned through the constructors or Fetch.
        /// </summary>
        public int RueckmeldungID
        {
            get { return this.GetInt32(RueckmeldungIDFieldID); }
            set { this[RueckmeldungIDFieldID] = value; }
        }

        public int BatchID
        {
            get { return this.GetInt32(BatchIDFieldID); }
            set { this[BatchIDFieldID] = value; }
        }

        public short Mandant
        {
            get { return this.GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Nullable columns follow one pattern: the public property reads through the GetNullable
        /// getter, and its setter stores the value, null included, under the same key.
        /// </summary>
        public short? Typ
        {
            get { return this.GetNullableInt16(TypFieldID); }
            set { this[TypFieldID] = value; }
        }

        /// <summary>
        /// Companion of Typ that reads the same column through the non-nullable GetInt16 and has no
        /// setter. What it returns for a null column depends on the base getter. Browsable(false)
        /// keeps it out of property grids, so bound UIs see only the nullable form.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public short TypValue
        {
            get { return this.GetInt16(TypFieldID); }
        }

        /// <summary>
        /// Nullable ID columns such as BelID and BelPosID are read with GetNullableInt32, so a
        /// missing reference reads as null rather than as a number.
        /// </summary>
        public int? BelID
        {
            get { return this.GetNullableInt32(BelIDFieldID); }
            set { this[BelIDFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public int BelIDValue
        {
            get { return this.GetInt32(BelIDFieldID); }
        }

        public int? BelPosID
        {
            get { return this.GetNullableInt32(BelPosIDFieldID); }
            set { this[BelPosIDFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public int BelPosIDValue
        {
            get { return this.GetInt32(BelPosIDFieldID); }
        }

        /// <summary>
        /// String columns use the same pair: GetNullableString for the public property and
        /// GetString for the hidden Value companion, both reading the one column.
        /// </summary>
        public string Arbeitsplatznummer
        {
            get { return this.GetNullableString(ArbeitsplatznummerFieldID); }
            set { this[ArbeitsplatznummerFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public string ArbeitsplatznummerValue
        {
            get { return this.GetString(ArbeitsplatznummerFieldID); }
        }

        public string Mitarbeiternummer
        {
            get { return this.GetNullableString(MitarbeiternummerFieldID); }
            set { this[MitarbeiternummerFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public string MitarbeiternummerValue
        {
            get { return this.GetString(MitarbeiternummerFieldID); }
        }

        public string Artikelnummer
        {
            get { return this.GetNullableString(ArtikelnummerFieldID); }
            set { this[ArtikelnummerFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public string ArtikelnummerValue
        {
            get { return this.GetString(ArtikelnummerFieldID); }
        }

        /// <summary>
        /// Flag column kept as a short. Convert.ToBoolean(short) turns any nonzero value into true
        /// and only 0 into false, so a stored 1 or -1 both read true.
        /// </summary>
        public bool IstRuesten
        {
            get { return Convert.ToBoolean(this.GetInt16(IstRuestenFieldID)); }
            set 
            { 
                // The setter always writes a short, -1 for true and 0 for false, so a value
                // written here reads back correctly through GetInt16 in the getter. Assigning a
                // bool directly would put a different type into the column than the getter reads.
                if (value == true) 
                    this[IstRuestenFieldID] = (short)-1;
                else
                    this[IstRuestenFieldID] = (short)0;
            }
        }

        /// <summary>
        /// The start and end times are two independent nullable columns, and no code here checks
        /// their order or fills either one from the other.
        /// </summary>
        public DateTime? DatumZeitStart
        {
            get { return this.GetNullableDateTime(DatumZeitStartFieldID); }
            set { this[DatumZeitStartFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public DateTime DatumZeitStartValue
        {
            get { return this.GetDateTime(DatumZeitStartFieldID); }
        }

        public DateTime? DatumZeitEnde
        {
            get { return this.GetNullableDateTime(DatumZeitEndeFieldID); }
            set { this[DatumZeitEndeFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public DateTime DatumZeitEndeValue
        {
            get { return this.GetDateTime(DatumZeitEndeFieldID); }
        }

        /// <summary>
        /// Menge and MengeGut are separate nullable decimals, and nothing in this class derives one
        /// from the other or checks their relationship.
        /// </summary>
        public decimal? Menge
        {
            get { return this.GetNullableDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal MengeValue
        {
            get { return this.GetDecimal(MengeFieldID); }
        }

        public decimal? MengeGut
        {
            get { return this.GetNullableDecimal(MengeGutFieldID); }
            set { this[MengeGutFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal MengeGutValue
        {
            get { return this.GetDecimal(MengeGutFieldID); }
        }

        /// <summary>
        /// Flag with the same short encoding as IstRuesten: nonzero reads true, and writes store -1
        /// or 0.
        /// </summary>
        public bool IstEnde
        {
            get { return Convert.ToBoolean(this.GetInt16(IstEndeFieldID)); }
            set 
            { 
                if (value == true) 
                    this[IstEndeFieldID] = (short)-1;
                else
                    this[IstEndeFieldID] = (short)0;
            }
        }

        public int? AuspraegungID
        {
            get { return this.GetNullableInt32(AuspraegungIDFieldID); }
            set { this[AuspraegungIDFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public int AuspraegungIDValue
        {
            get { return this.GetInt32(AuspraegungIDFieldID); }
        }

        public int? PlatzID
        {
            get { return this.GetNullableInt32(PlatzIDFieldID); }
            set { this[PlatzIDFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public int PlatzIDValue
        {
            get { return this.GetInt32(PlatzIDFieldID); }
        }

        public int? LagerJobID
        {
            get { return this.GetNullableInt32(LagerJobIDFieldID); }
            set { this[LagerJobIDFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public int LagerJobIDValue
        {
            get { return this.GetInt32(LagerJobIDFieldID); }
        }

        /// <summary>
        /// Nullable reference to another feedback ID, read like the other nullable int columns;
        /// this class does not load or check the record it points to.
        /// </summary>
        public int? RueckmeldungIDVerursacher
        {
            get { return this.GetNullableInt32(RueckmeldungIDVerursacherFieldID); }
            set { this[RueckmeldungIDVerursacherFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public int RueckmeldungIDVerursacherValue
        {
            get { return this.GetInt32(RueckmeldungIDVerursacherFieldID); }
        }

        public short? Status
        {
            get { return this.GetNullableInt16(StatusFieldID); }
            set { this[StatusFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public short StatusValue
        {
            get { return this.GetInt16(StatusFieldID); }
        }

        public string Meldung
        {
            get { return this.GetNullableString(MeldungFieldID); }
            set { this[MeldungFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public string MeldungValue
        {
            get { return this.GetString(MeldungFieldID); }
        }

        /// <summary>
        /// The cost and price columns are independent nullable decimals. No setter here
        /// recalculates a total, a share or a Ges column when a part changes, so code that updates
        /// one of them has to update any dependent column itself.
        /// </summary>
        public decimal? IstArbeitsplatzkosten
        {
            get { return this.GetNullableDecimal(IstArbeitsplatzkostenFieldID); }
            set { this[IstArbeitsplatzkostenFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal IstArbeitsplatzkostenValue
        {
            get { return this.GetDecimal(IstArbeitsplatzkostenFieldID); }
        }

        public decimal? IstLohnkosten
        {
            get { return this.GetNullableDecimal(IstLohnkostenFieldID); }
            set { this[IstLohnkostenFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal IstLohnkostenValue
        {
            get { return this.GetDecimal(IstLohnkostenFieldID); }
        }

        public decimal? IstEinzelpreis
        {
            get { return this.GetNullableDecimal(IstEinzelpreisFieldID); }
            set { this[IstEinzelpreisFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal IstEinzelpreisValue
        {
            get { return this.GetDecimal(IstEinzelpreisFieldID); }
        }

        /// <summary>
        /// Flag stored with the same -1/0 short encoding as IstRuesten.
        /// </summary>
        public bool EinzelpreisManuell
        {
            get { return Convert.ToBoolean(this.GetInt16(EinzelpreisManuellFieldID)); }
            set 
            { 
                if (value == true) 
                    this[EinzelpreisManuellFieldID] = (short)-1;
                else
                    this[EinzelpreisManuellFieldID] = (short)0;
            }
        }

        /// <summary>
        /// IstGesamtpreis is stored as its own column, and this class never computes it from
        /// IstEinzelpreis or Menge.
        /// </summary>
        public decimal? IstGesamtpreis
        {
            get { return this.GetNullableDecimal(IstGesamtpreisFieldID); }
            set { this[IstGesamtpreisFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal IstGesamtpreisValue
        {
            get { return this.GetDecimal(IstGesamtpreisFieldID); }
        }

        public string WKz
        {
            get { return this.GetNullableString(WKzFieldID); }
            set { this[WKzFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public string WKzValue
        {
            get { return this.GetString(WKzFieldID); }
        }

        public string Text
        {
            get { return this.GetNullableString(TextFieldID); }
            set { this[TextFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public string TextValue
        {
            get { return this.GetString(TextFieldID); }
        }

        public string Lieferant
        {
            get { return this.GetNullableString(LieferantFieldID); }
            set { this[LieferantFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public string LieferantValue
        {
            get { return this.GetString(LieferantFieldID); }
        }

        public decimal? IstApkostenRuesten
        {
            get { return this.GetNullableDecimal(IstApkostenRuestenFieldID); }
            set { this[IstApkostenRuestenFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal IstApkostenRuestenValue
        {
            get { return this.GetDecimal(IstApkostenRuestenFieldID); }
        }

        public decimal? IstApkostenBetrieb
        {
            get { return this.GetNullableDecimal(IstApkostenBetriebFieldID); }
            set { this[IstApkostenBetriebFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal IstApkostenBetriebValue
        {
            get { return this.GetDecimal(IstApkostenBetriebFieldID); }
        }

        public decimal? IstLokostenRuesten
        {
            get { return this.GetNullableDecimal(IstLokostenRuestenFieldID); }
            set { this[IstLokostenRuestenFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal IstLokostenRuestenValue
        {
            get { return this.GetDecimal(IstLokostenRuestenFieldID); }
        }

        public decimal? IstLokostenBetrieb
        {
            get { return this.GetNullableDecimal(IstLokostenBetriebFieldID); }
            set { this[IstLokostenBetriebFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal IstLokostenBetriebValue
        {
            get { return this.GetDecimal(IstLokostenBetriebFieldID); }
        }

        public decimal? IstApkostenRuestenGes
        {
            get { return this.GetNullableDecimal(IstApkostenRuestenGesFieldID); }
            set { this[IstApkostenRuestenGesFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal IstApkostenRuestenGesValue
        {
            get { return this.GetDecimal(IstApkostenRuestenGesFieldID); }
        }

        public decimal? IstApkostenBetriebGes
        {
            get { return this.GetNullableDecimal(IstApkostenBetriebGesFieldID); }
            set { this[IstApkostenBetriebGesFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal IstApkostenBetriebGesValue
        {
            get { return this.GetDecimal(IstApkostenBetriebGesFieldID); }
        }

        public decimal? IstLokostenRuestenGes
        {
            get { return this.GetNullableDecimal(IstLokostenRuestenGesFieldID); }
            set { this[IstLokostenRuestenGesFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal IstLokostenRuestenGesValue
        {
            get { return this.GetDecimal(IstLokostenRuestenGesFieldID); }
        }

        public decimal? IstLokostenBetriebGes
        {
            get { return this.GetNullableDecimal(IstLokostenBetriebGesFieldID); }
            set { this[IstLokostenBetriebGesFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal IstLokostenBetriebGesValue
        {
            get { return this.GetDecimal(IstLokostenBetriebGesFieldID); }
        }

        public string Stillstandnummer
        {
            get { return this.GetNullableString(StillstandnummerFieldID); }
            set { this[StillstandnummerFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public string StillstandnummerValue
        {
            get { return this.GetString(StillstandnummerFieldID); }
        }

        public decimal? Zusatzkosten
        {
            get { return this.GetNullableDecimal(ZusatzkostenFieldID); }
            set { this[ZusatzkostenFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal ZusatzkostenValue
        {
            get { return this.GetDecimal(ZusatzkostenFieldID); }
        }

        public decimal? Pause
        {
            get { return this.GetNullableDecimal(PauseFieldID); }
            set { this[PauseFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal PauseValue
        {
            get { return this.GetDecimal(PauseFieldID); }
        }

        /// <summary>
        /// Flag with the -1/0 short encoding; the Pause amount above is a separate decimal column
        /// that this flag does not change.
        /// </summary>
        public bool IstPausenabzug
        {
            get { return Convert.ToBoolean(this.GetInt16(IstPausenabzugFieldID)); }
            set 
            { 
                if (value == true) 
                    this[IstPausenabzugFieldID] = (short)-1;
                else
                    this[IstPausenabzugFieldID] = (short)0;
            }
        }

        public int? LagerBuchID
        {
            get { return this.GetNullableInt32(LagerBuchIDFieldID); }
            set { this[LagerBuchIDFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public int LagerBuchIDValue
        {
            get { return this.GetInt32(LagerBuchIDFieldID); }
        }

        public string Projekt
        {
            get { return this.GetNullableString(ProjektFieldID); }
            set { this[ProjektFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public string ProjektValue
        {
            get { return this.GetString(ProjektFieldID); }
        }

        /// <summary>
        /// Flag with the -1/0 short encoding; a stored 0 reads false, and any other short reads
        /// true.
        /// </summary>
        public bool FibuUebergabe
        {
            get { return Convert.ToBoolean(this.GetInt16(FibuUebergabeFieldID)); }
            set 
            { 
                if (value == true) 
                    this[FibuUebergabeFieldID] = (short)-1;
                else
                    this[FibuUebergabeFieldID] = (short)0;
            }
        }

        public decimal? Schwund
        {
            get { return this.GetNullableDecimal(SchwundFieldID); }
            set { this[SchwundFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal SchwundValue
        {
            get { return this.GetDecimal(SchwundFieldID); }
        }

        public string Werkzeugnummer
        {
            get { return this.GetNullableString(WerkzeugnummerFieldID); }
            set { this[WerkzeugnummerFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public string WerkzeugnummerValue
        {
            get { return this.GetString(WerkzeugnummerFieldID); }
        }

        /// <summary>
        /// Flag stored as a short like IstRuesten, with true written as -1.
        /// </summary>
        public bool IstEinmalPreis
        {
            get { return Convert.ToBoolean(this.GetInt16(IstEinmalPreisFieldID)); }
            set 
            { 
                if (value == true) 
                    this[IstEinmalPreisFieldID] = (short)-1;
                else
                    this[IstEinmalPreisFieldID] = (short)0;
            }
        }

        /// <summary>
        /// The two share columns are separate nullable decimals; this class does not check that
        /// they add up to any total.
        /// </summary>
        public decimal? Arbeitsplatzanteil
        {
            get { return this.GetNullableDecimal(ArbeitsplatzanteilFieldID); }
            set { this[ArbeitsplatzanteilFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal ArbeitsplatzanteilValue
        {
            get { return this.GetDecimal(ArbeitsplatzanteilFieldID); }
        }

        public decimal? Lohnanteil
        {
            get { return this.GetNullableDecimal(LohnanteilFieldID); }
            set { this[LohnanteilFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal LohnanteilValue
        {
            get { return this.GetDecimal(LohnanteilFieldID); }
        }

        /// <summary>
        /// Flag with the same short encoding; a manual item and an automatic one differ here only
        /// by this stored value.
        /// </summary>
        public bool IstManuell
        {
            get { return Convert.ToBoolean(this.GetInt16(IstManuellFieldID)); }
            set 
            { 
                if (value == true) 
                    this[IstManuellFieldID] = (short)-1;
                else
                    this[IstManuellFieldID] = (short)0;
            }
        }

        public string Referenz
        {
            get { return this.GetNullableString(ReferenzFieldID); }
            set { this[ReferenzFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public string ReferenzValue
        {
            get { return this.GetString(ReferenzFieldID); }
        }

        /// <summary>
        /// Non-nullable short with no hidden companion, like the key columns, so it is read only
        /// through GetInt16.
        /// </summary>
        public short StatusBatch
        {
            get { return this.GetInt16(StatusBatchFieldID); }
            set { this[StatusBatchFieldID] = value; }
        }

        /// <summary>
        /// The creator and editor columns and the dates below are plain nullable properties; this
        /// class never fills them in by itself when the item changes.
        /// </summary>
        public string UserErstellt
        {
            get { return this.GetNullableString(UserErstelltFieldID); }
            set { this[UserErstelltFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public string UserErstelltValue
        {
            get { return this.GetString(UserErstelltFieldID); }
        }

        public string Usergeaendert
        {
            get { return this.GetNullableString(UsergeaendertFieldID); }
            set { this[UsergeaendertFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public string UsergeaendertValue
        {
            get { return this.GetString(UsergeaendertFieldID); }
        }

        public DateTime? Datumerstellt
        {
            get { return this.GetNullableDateTime(DatumerstelltFieldID); }
            set { this[DatumerstelltFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public DateTime DatumerstelltValue
        {
            get { return this.GetDateTime(DatumerstelltFieldID); }
        }

        public DateTime? Datumgeaendert
        {
            get { return this.GetNullableDateTime(DatumgeaendertFieldID); }
            set { this[DatumgeaendertFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public DateTime DatumgeaendertValue
        {
            get { return this.GetDateTime(DatumgeaendertFieldID); }
        }

        /// <summary>
        /// Flag stored as a short, true as -1 and false as 0.
        /// </summary>
        public bool UnterRmAuto
        {
            get { return Convert.ToBoolean(this.GetInt16(UnterRmAutoFieldID)); }
            set 
            { 
                if (value == true) 
                    this[UnterRmAutoFieldID] = (short)-1;
                else
                    this[UnterRmAutoFieldID] = (short)0;
            }
        }

        /// <summary>
        /// Last flag column, with the same short encoding as the other bool properties.
        /// </summary>
        public bool IstVerursacherManuell
        {
            get { return Convert.ToBoolean(this.GetInt16(IstVerursacherManuellFieldID)); }
            set 
            { 
                if (value == true) 
                    this[IstVerursacherManuellFieldID] = (short)-1;
                else
                    this[IstVerursacherManuellFieldID] = (short)0;
            }
        }

        /// <summary>
        /// Hidden from property grids like the Value companions, but it also has a setter. The
        /// array passes through GetBytes and the indexer as is, and this class does not compare or
        /// create it.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp
        {
            get { return this.GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        #endregion
    
        #region Overridable Methods

        /// <summary>
        /// Returns the fixed typeof rather than GetType(), so a subclass would still report
        /// PpsRueckmeldungenItem unless it overrides this property again.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(PpsRueckmeldungenItem); }
        }
    
        #endregion
    

        #region Factory Methods

        /// <summary>
        /// Creates a new PpsRueckmeldungenItem instance.
        /// </summary>
        /// <returns>new PpsRueckmeldungenItem instance.</returns>
        public static PpsRueckmeldungenItem Create(IEntityAdapter adapter, int rueckmeldungID, int batchID, short mandant)
        {
            // The object initializer assigns Adapter after the key constructor has run. The new
            // item is neither fetched nor saved here, and all columns other than the key stay
            // unassigned.
            return new PpsRueckmeldungenItem(rueckmeldungID, batchID, mandant) { Adapter = adapter };
        }
    
        /// <summary>
        /// Gets an existing PpsRueckmeldungenItem object.
        /// </summary>
        /// <returns>PpsRueckmeldungenItem instance.</returns>
        public static PpsRueckmeldungenItem Fetch(IEntityAdapter adapter, int rueckmeldungID, int batchID, short mandant)
        {
            // Delegates with uncommittedSnapshot set to false, so this overload reads with the
            // adapter's default snapshot behaviour.
            return Fetch(adapter, rueckmeldungID, batchID, mandant, false);
        }

        /// <summary>
        /// Gets an existing PpsRueckmeldungenItem object.
        /// </summary>
        /// <returns>PpsRueckmeldungenItem instance.</returns>
        public static PpsRueckmeldungenItem Fetch(IEntityAdapter adapter, int rueckmeldungID, int batchID, short mandant, bool uncommittedSnapshot)
        {
            // Builds a filter of exactly the three key parts, so at most one row should match when
            // the key is unique.
            QueryParameterList parameters = new QueryParameterList();
            // The flag is only stored on the parameter list; how the adapter uses it is decided
            // inside the adapter.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The FieldID constants serve as clause names, so the filter columns match the keys
            // the properties read and write.
            parameters.AddClauseParameter(PpsRueckmeldungenItem.RueckmeldungIDFieldID,rueckmeldungID);
            parameters.AddClauseParameter(PpsRueckmeldungenItem.BatchIDFieldID,batchID);
            parameters.AddClauseParameter(PpsRueckmeldungenItem.MandantFieldID,mandant);
            return Fetch(adapter, parameters);
        }
    
        /// <summary>
        /// Gets an existing PpsRueckmeldungenItem object.
        /// </summary>
        /// <param name="parameters">Query parameters.</param>
        /// <returns>PpsRueckmeldungenItem instance.</returns>
        public static PpsRueckmeldungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The explicit cast throws InvalidCastException if the adapter returns an object of
            // another type, while a null reference passes through the cast as null.
            return (PpsRueckmeldungenItem)adapter.Fetch<PpsRueckmeldungenItem>(parameters);
        }


        /// <summary>
        /// Deletes an existing PpsRueckmeldungenItem object.
        /// </summary>
        /// <returns>true if the item was successfully deleted, otherwise false.</returns>
        public static bool Delete(IEntityAdapter adapter, int rueckmeldungID, int batchID, short mandant)
        {
            // Builds a key-only item without assigning Adapter, and the passed adapter does the
            // delete. The other columns stay unassigned, so the delete can only rely on the key.
            PpsRueckmeldungenItem item = new PpsRueckmeldungenItem(rueckmeldungID, batchID, mandant);
            // Only IsSucceeded is returned, so the caller learns whether the delete worked but
            // gets no reason when it did not.
            return adapter.TryDelete(item).IsSucceeded;
        }
        #endregion

        /// <summary>
        /// The body is empty, so a call leaves both this item and the given child entity unchanged.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            
        }
    }
}
