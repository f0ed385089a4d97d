using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Represents a single entry from the PpsBdeStempel table.
    /// </summary>
    [Serializable()] 
    public class PpsBdeStempelItem : EntityItem
    {
        /// <summary>
        /// The StempelId field ID
        /// </summary>
        public const string StempelIdFieldID = "StempelId";

        /// <summary>
        /// The Mandant field ID
        /// </summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>
        /// The Typ field ID
        /// </summary>
        public const string TypFieldID = "Typ";

        /// <summary>
        /// The MacAdresse field ID
        /// </summary>
        public const string MacAdresseFieldID = "MacAdresse";

        /// <summary>
        /// The TerminalId field ID
        /// </summary>
        public const string TerminalIdFieldID = "TerminalId";

        /// <summary>
        /// The BelId field ID
        /// </summary>
        public const string BelIdFieldID = "BelId";

        /// <summary>
        /// The BelPosId field ID
        /// </summary>
        public const string BelPosIdFieldID = "BelPosId";

        /// <summary>
        /// The BelAgPosId field ID
        /// </summary>
        public const string BelAgPosIdFieldID = "BelAgPosId";

        /// <summary>
        /// The DatumZeitStart field ID
        /// </summary>
        public const string DatumZeitStartFieldID = "DatumZeitStart";

        /// <summary>
        /// The DatumZeitEnde field ID
        /// </summary>
        public const string DatumZeitEndeFieldID = "DatumZeitEnde";

        /// <summary>
        /// The Dauer field ID
        /// </summary>
        public const string DauerFieldID = "Dauer";

        /// <summary>
        /// The Mitarbeiternummer field ID
        /// </summary>
        public const string MitarbeiternummerFieldID = "Mitarbeiternummer";

        /// <summary>
        /// The Arbeitsplatznummer field ID
        /// </summary>
        public const string ArbeitsplatznummerFieldID = "Arbeitsplatznummer";

        /// <summary>
        /// The Stillstandnummer field ID
        /// </summary>
        public const string StillstandnummerFieldID = "Stillstandnummer";

        /// <summary>
        /// The Ressourcetyp field ID
        /// </summary>
        public const string RessourcetypFieldID = "Ressourcetyp";

        /// <summary>
        /// The Menge field ID
        /// </summary>
        public const string MengeFieldID = "Menge";

        /// <summary>
        /// The Gutmenge field ID
        /// </summary>
        public const string GutmengeFieldID = "Gutmenge";

        /// <summary>
        /// The Pausezeit field ID
        /// </summary>
        public const string PausezeitFieldID = "Pausezeit";

        /// <summary>
        /// The Text field ID
        /// </summary>
        public const string TextFieldID = "Text";

        /// <summary>
        /// The IstRuesten field ID
        /// </summary>
        public const string IstRuestenFieldID = "IstRuesten";

        /// <summary>
        /// The IstEnde field ID
        /// </summary>
        public const string IstEndeFieldID = "IstEnde";

        /// <summary>
        /// The FehlerId field ID
        /// </summary>
        public const string FehlerIdFieldID = "FehlerId";

        /// <summary>
        /// The Fehlertext field ID
        /// </summary>
        public const string FehlertextFieldID = "Fehlertext";

        /// <summary>
        /// The IstCheck field ID
        /// </summary>
        public const string IstCheckFieldID = "IstCheck";

        /// <summary>
        /// The IstGebucht field ID
        /// </summary>
        public const string IstGebuchtFieldID = "IstGebucht";

        /// <summary>
        /// The MitAP field ID
        /// </summary>
        public const string MitAPFieldID = "MitAP";

        /// <summary>
        /// The IstFertigmeldung field ID
        /// </summary>
        public const string IstFertigmeldungFieldID = "IstFertigmeldung";

        /// <summary>
        /// The IstAnteiligeKosten field ID
        /// </summary>
        public const string IstAnteiligeKostenFieldID = "IstAnteiligeKosten";

        /// <summary>
        /// The Lieferant field ID
        /// </summary>
        public const string LieferantFieldID = "Lieferant";

        /// <summary>
        /// The FfArtikel field ID
        /// </summary>
        public const string FfArtikelFieldID = "FfArtikel";

        /// <summary>
        /// The FfAuspraegungId field ID
        /// </summary>
        public const string FfAuspraegungIdFieldID = "FfAuspraegungId";

        /// <summary>
        /// The Timestamp field ID
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Initializes a new instance of the <see cref="PpsBdeStempelItem"/> class. This default constructor will assign 
        /// values to all fields as specified in the data source
        /// </summary>
        public PpsBdeStempelItem() : base() {}

        /// <summary>
        /// Initializes a new instance of the <see cref="PpsBdeStempelItem"/> class. This constructor assigns the primary
        /// key value(s).
        /// </summary>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="mandant">The mandant.</param>
        public PpsBdeStempelItem(Int32 stempelId, Int16 mandant) : base()
        {
            // Sets both key parts. The pair identifies the row for Fetch, Delete and the child
            // relations.
            StempelId = stempelId;
            Mandant = mandant;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="PpsBdeStempelItem"/> class. This constructor will build the
        /// item from the passed-in <see cref="EntityItem"/>.
        /// </summary>
        /// <param name="source">The source.</param>
        public PpsBdeStempelItem(PpsBdeStempelItem source) : base()
        {
            // Clone copies every field from the source, including its keys.
            Clone(source);
            // The copy's StempelId is reset to 0, so it does not carry the source's row key.
            // Mandant is kept, so the copy stays under the same Mandant. The other entity copy
            // constructors keep all their keys.
            StempelId = 0;
        }

        /// <summary>
        /// Gets or sets the StempelId field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets an Int32</value>
        /// <remarks>This field is a primary key</remarks>
        public Int32 StempelId
        {
            // StempelId is one of the two key parts. The child split rows are fetched by this
            // value, and UpdateConstrainedData writes it into each child.
            get { return GetInt32(StempelIdFieldID); }
            set { this[StempelIdFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the Mandant field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets an Int16</value>
        /// <remarks>This field is a primary key</remarks>
        public Int16 Mandant
        {
            // Mandant is the second key part. Every fetch and child relation filters on it
            // together with StempelId.
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the Typ field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a String</value>
        public String Typ
        {
            get { return GetString(TypFieldID); }
            set { this[TypFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the MacAdresse field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a String</value>
        public String MacAdresse
        {
            // The nullable getter keeps a database null distinct from a value. MacAdresseValue
            // reads the same field through GetString for callers that want the plain form.
            get { return GetNullableString(MacAdresseFieldID); }
            set { this[MacAdresseFieldID] = value; }
        }

        /// <summary>
        /// Gets the MacAdresse field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a String</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String MacAdresseValue
        {
            // This reads the same column as MacAdresse. It has no setter, so writes always go
            // through MacAdresse.
            get { return GetString(MacAdresseFieldID); }
        }

        /// <summary>
        /// Gets or sets the TerminalId field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a String</value>
        public String TerminalId
        {
            get { return GetNullableString(TerminalIdFieldID); }
            set { this[TerminalIdFieldID] = value; }
        }

        /// <summary>
        /// Gets the TerminalId field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a String</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String TerminalIdValue
        {
            get { return GetString(TerminalIdFieldID); }
        }

        /// <summary>
        /// Gets or sets the BelId field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets an Int32</value>
        public Int32? BelId
        {
            // BelId is nullable, but BelAgPosId is a plain Int32 with no Value twin. Both are read
            // from the same row.
            get { return GetNullableInt32(BelIdFieldID); }
            set { this[BelIdFieldID] = value; }
        }

        /// <summary>
        /// Gets the BelId field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a Int32</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int32 BelIdValue
        {
            // This reads the same column as BelId, through the non-nullable getter, for callers
            // that do not want an Int32?.
            get { return GetInt32(BelIdFieldID); }
        }

        /// <summary>
        /// Gets or sets the BelPosId field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets an Int32</value>
        public Int32? BelPosId
        {
            get { return GetNullableInt32(BelPosIdFieldID); }
            set { this[BelPosIdFieldID] = value; }
        }

        /// <summary>
        /// Gets the BelPosId field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a Int32</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int32 BelPosIdValue
        {
            get { return GetInt32(BelPosIdFieldID); }
        }

        /// <summary>
        /// Gets or sets the BelAgPosId field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets an Int32</value>
        public Int32 BelAgPosId
        {
            // This is a non-nullable getter with no nullable companion. Assigning any Int32 stores
            // it as is.
            get { return GetInt32(BelAgPosIdFieldID); }
            set { this[BelAgPosIdFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the DatumZeitStart field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a DateTime</value>
        public DateTime? DatumZeitStart
        {
            // The start and end times are separate nullable columns. Nothing here derives Dauer
            // from them, so all three are stored independently.
            get { return GetNullableDateTime(DatumZeitStartFieldID); }
            set { this[DatumZeitStartFieldID] = value; }
        }

        /// <summary>
        /// Gets the DatumZeitStart field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a DateTime</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public DateTime DatumZeitStartValue
        {
            get { return GetDateTime(DatumZeitStartFieldID); }
        }

        /// <summary>
        /// Gets or sets the DatumZeitEnde field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a DateTime</value>
        public DateTime? DatumZeitEnde
        {
            get { return GetNullableDateTime(DatumZeitEndeFieldID); }
            set { this[DatumZeitEndeFieldID] = value; }
        }

        /// <summary>
        /// Gets the DatumZeitEnde field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a DateTime</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public DateTime DatumZeitEndeValue
        {
            get { return GetDateTime(DatumZeitEndeFieldID); }
        }

        /// <summary>
        /// Gets or sets the Dauer field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a Decimal</value>
        public Decimal? Dauer
        {
            // Dauer is stored as given. It is never computed from DatumZeitStart and DatumZeitEnde
            // in this class.
            get { return GetNullableDecimal(DauerFieldID); }
            set { this[DauerFieldID] = value; }
        }

        /// <summary>
        /// Gets the Dauer field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a Decimal</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Decimal DauerValue
        {
            get { return GetDecimal(DauerFieldID); }
        }

        /// <summary>
        /// Gets or sets the Mitarbeiternummer field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a String</value>
        public String Mitarbeiternummer
        {
            get { return GetNullableString(MitarbeiternummerFieldID); }
            set { this[MitarbeiternummerFieldID] = value; }
        }

        /// <summary>
        /// Gets the Mitarbeiternummer field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a String</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String MitarbeiternummerValue
        {
            get { return GetString(MitarbeiternummerFieldID); }
        }

        /// <summary>
        /// Gets or sets the Arbeitsplatznummer field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a String</value>
        public String Arbeitsplatznummer
        {
            get { return GetNullableString(ArbeitsplatznummerFieldID); }
            set { this[ArbeitsplatznummerFieldID] = value; }
        }

        /// <summary>
        /// Gets the Arbeitsplatznummer field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a String</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String ArbeitsplatznummerValue
        {
            get { return GetString(ArbeitsplatznummerFieldID); }
        }

        /// <summary>
        /// Gets or sets the Stillstandnummer field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a String</value>
        public String Stillstandnummer
        {
            get { return GetNullableString(StillstandnummerFieldID); }
            set { this[StillstandnummerFieldID] = value; }
        }

        /// <summary>
        /// Gets the Stillstandnummer field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a String</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String StillstandnummerValue
        {
            get { return GetString(StillstandnummerFieldID); }
        }

        /// <summary>
        /// Gets or sets the Ressourcetyp field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a String</value>
        public String Ressourcetyp
        {
            get { return GetNullableString(RessourcetypFieldID); }
            set { this[RessourcetypFieldID] = value; }
        }

        /// <summary>
        /// Gets the Ressourcetyp field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a String</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String RessourcetypValue
        {
            get { return GetString(RessourcetypFieldID); }
        }

        /// <summary>
        /// Gets or sets the Menge field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a Decimal</value>
        public Decimal? Menge
        {
            // Menge and Gutmenge are independent nullable decimals. No relation between them is
            // enforced here.
            get { return GetNullableDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value; }
        }

        /// <summary>
        /// Gets the Menge field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a Decimal</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Decimal MengeValue
        {
            get { return GetDecimal(MengeFieldID); }
        }

        /// <summary>
        /// Gets or sets the Gutmenge field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a Decimal</value>
        public Decimal? Gutmenge
        {
            get { return GetNullableDecimal(GutmengeFieldID); }
            set { this[GutmengeFieldID] = value; }
        }

        /// <summary>
        /// Gets the Gutmenge field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a Decimal</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Decimal GutmengeValue
        {
            get { return GetDecimal(GutmengeFieldID); }
        }

        /// <summary>
        /// Gets or sets the Pausezeit field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets an Int32</value>
        public Int32? Pausezeit
        {
            // Pausezeit is an Int32, while Dauer is a Decimal. Any unit conversion between them
            // happens outside this class.
            get { return GetNullableInt32(PausezeitFieldID); }
            set { this[PausezeitFieldID] = value; }
        }

        /// <summary>
        /// Gets the Pausezeit field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a Int32</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int32 PausezeitValue
        {
            get { return GetInt32(PausezeitFieldID); }
        }

        /// <summary>
        /// Gets or sets the Text field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a String</value>
        public String Text
        {
            get { return GetNullableString(TextFieldID); }
            set { this[TextFieldID] = value; }
        }

        /// <summary>
        /// Gets the Text field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a String</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String TextValue
        {
            get { return GetString(TextFieldID); }
        }

        /// <summary>
        /// Gets or sets the IstRuesten field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets an Int16</value>
        public Boolean IstRuesten
        {
            // The flag is stored as an Int16. Convert.ToBoolean treats any nonzero value as true,
            // so a stored 1 also reads as true.
            get { return Convert.ToBoolean(GetInt16(IstRuestenFieldID)); }
            set
            {
                // True is written as -1, and false as 0. Other code that compares the raw column
                // to 1 would not match rows written here.
                if (value)
                    this[IstRuestenFieldID] = (short)-1;
                else
                    this[IstRuestenFieldID] = (short)0;
            }
        }

        /// <summary>
        /// Gets or sets the IstEnde field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets an Int16</value>
        public Boolean IstEnde
        {
            // This follows the same Int16 convention as IstRuesten: nonzero reads as true, and
            // true is written as -1.
            get { return Convert.ToBoolean(GetInt16(IstEndeFieldID)); }
            set
            {
                if (value)
                    this[IstEndeFieldID] = (short)-1;
                else
                    this[IstEndeFieldID] = (short)0;
            }
        }

        /// <summary>
        /// Gets or sets the FehlerId field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets an Int16</value>
        public Int16? FehlerId
        {
            // FehlerId is an Int16, unlike the Int32 ids elsewhere in this row.
            get { return GetNullableInt16(FehlerIdFieldID); }
            set { this[FehlerIdFieldID] = value; }
        }

        /// <summary>
        /// Gets the FehlerId field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a Int16</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int16 FehlerIdValue
        {
            get { return GetInt16(FehlerIdFieldID); }
        }

        /// <summary>
        /// Gets or sets the Fehlertext field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a String</value>
        public String Fehlertext
        {
            get { return GetNullableString(FehlertextFieldID); }
            set { this[FehlertextFieldID] = value; }
        }

        /// <summary>
        /// Gets the Fehlertext field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a String</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String FehlertextValue
        {
            get { return GetString(FehlertextFieldID); }
        }

        /// <summary>
        /// Gets or sets the IstCheck field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets an Int16</value>
        public Boolean IstCheck
        {
            // This follows the same Int16 flag convention: nonzero reads true, and the setter
            // writes -1 or 0.
            get { return Convert.ToBoolean(GetInt16(IstCheckFieldID)); }
            set
            {
                if (value)
                    this[IstCheckFieldID] = (short)-1;
                else
                    this[IstCheckFieldID] = (short)0;
            }
        }

        /// <summary>
        /// Gets or sets the IstGebucht field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets an Int16</value>
        public Boolean IstGebucht
        {
            // IstGebucht follows the same -1/0 storage as the other flags.
            get { return Convert.ToBoolean(GetInt16(IstGebuchtFieldID)); }
            set
            {
                if (value)
                    this[IstGebuchtFieldID] = (short)-1;
                else
                    this[IstGebuchtFieldID] = (short)0;
            }
        }

        /// <summary>
        /// Gets or sets the MitAP field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets an Int16</value>
        public Boolean MitAP
        {
            // MitAP follows the same -1/0 storage as the other flags.
            get { return Convert.ToBoolean(GetInt16(MitAPFieldID)); }
            set
            {
                if (value)
                    this[MitAPFieldID] = (short)-1;
                else
                    this[MitAPFieldID] = (short)0;
            }
        }

        /// <summary>
        /// Gets or sets the IstFertigmeldung field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets an Int16</value>
        public Boolean IstFertigmeldung
        {
            // IstFertigmeldung follows the same -1/0 storage as the other flags.
            get { return Convert.ToBoolean(GetInt16(IstFertigmeldungFieldID)); }
            set
            {
                if (value)
                    this[IstFertigmeldungFieldID] = (short)-1;
                else
                    this[IstFertigmeldungFieldID] = (short)0;
            }
        }

        /// <summary>
        /// Gets or sets the IstAnteiligeKosten field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets an Int16</value>
        public Boolean IstAnteiligeKosten
        {
            // IstAnteiligeKosten follows the same -1/0 storage as the other flags.
            get { return Convert.ToBoolean(GetInt16(IstAnteiligeKostenFieldID)); }
            set
            {
                if (value)
                    this[IstAnteiligeKostenFieldID] = (short)-1;
                else
                    this[IstAnteiligeKostenFieldID] = (short)0;
            }
        }

        /// <summary>
        /// Gets or sets the Lieferant field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a String</value>
        public String Lieferant
        {
            get { return GetNullableString(LieferantFieldID); }
            set { this[LieferantFieldID] = value; }
        }

        /// <summary>
        /// Gets the Lieferant field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a String</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String LieferantValue
        {
            get { return GetString(LieferantFieldID); }
        }

        /// <summary>
        /// Gets or sets the FfArtikel field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets a String</value>
        public String FfArtikel
        {
            get { return GetNullableString(FfArtikelFieldID); }
            set { this[FfArtikelFieldID] = value; }
        }

        /// <summary>
        /// Gets the FfArtikel field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a String</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String FfArtikelValue
        {
            get { return GetString(FfArtikelFieldID); }
        }

        /// <summary>
        /// Gets or sets the FfAuspraegungId field of the PpsBdeStempel table
        /// </summary>
        /// <value>This property gets or sets an Int32</value>
        public Int32? FfAuspraegungId
        {
            // FfAuspraegungId is nullable. FfAuspraegungIdValue gives the non-nullable read.
            get { return GetNullableInt32(FfAuspraegungIdFieldID); }
            set { this[FfAuspraegungIdFieldID] = value; }
        }

        /// <summary>
        /// Gets the FfAuspraegungId field of the PpsBdeStempel table. This propery cannot be used for data binding.
        /// </summary>
        /// <value>This property gets a Int32</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int32 FfAuspraegungIdValue
        {
            get { return GetInt32(FfAuspraegungIdFieldID); }
        }

        /// <summary>
        /// Gets or sets the raw system field Timestamp
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Byte[] Timestamp
        {
            // The raw Timestamp bytes are exposed but hidden from binding and browsing. The value
            // is passed through unchanged.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        
        /// <summary>
        /// Gets the System.Type of the associated <see cref="IEntity"/> object, in this case Renlarex.OfficeLine.Data.Entities.Main.PpsBdeStempelItem
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(PpsBdeStempelItem); }
        }

        /// <summary>
        /// Get an <see cref="PpsBdeStempelSplitSet"/> of associated <see cref="PpsBdeStempelSplitItem"/> items (foreign key constraint)
        /// </summary>
        [TypeContained(typeof(PpsBdeStempelSplitItem))]
        public PpsBdeStempelSplitSet RelatedPpsBdeStempelSplit
        {
            get
            {
                // This name is the cache key in Container. It must stay the same between GetChild
                // and AddChild, or every access refetches and adds another child.
                string relationName = "RelatedPpsBdeStempelSplit";
                // A previously loaded set is reused, so later reads do not see database changes
                // until the container child is replaced.
                PpsBdeStempelSplitSet set = Container.GetChild(relationName) as PpsBdeStempelSplitSet;
                if (set == null)
                {
                    // For a new entity this returns an empty set without a query. Otherwise it
                    // fetches by StempelId and Mandant.
                    set = GetRelatedPpsBdeStempelSplit();
                    // Parent is set before the set is registered, so items added later can be
                    // linked back to this stempel.
                    set.Parent = this;
                    // The set is cached only after it is built. A failing fetch leaves nothing
                    // cached, and the next access tries again.
                    Container.AddChild(relationName, set);
                }
                return set;
            }
        }
        #region Static utility members

        /// <summary>
        /// Creates a new <see cref="PpsBdeStempelItem"/> with a given <see cref="IEntityAdapter" />.
        /// </summary>
        /// <param name="adapter">The adapter from which to initialize the new item.</param>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="mandant">The mandant.</param>
        public static PpsBdeStempelItem Create(IEntityAdapter adapter, Int32 stempelId, Int16 mandant)
        {
            // Only the keys and the adapter are set. The item is not written until the adapter
            // saves it.
            return new PpsBdeStempelItem(stempelId, mandant) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches an existing <see cref="PpsBdeStempelItem"/> using a given data adapter with the given keys.
        /// </summary>
        /// <param name="adapter">The adapter from which to fetch the item.</param>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="mandant">The mandant.</param>
        public static PpsBdeStempelItem Fetch(IEntityAdapter adapter, Int32 stempelId, Int16 mandant)
        {
            // This defaults to a committed read. Use the four-argument overload to allow an
            // uncommitted snapshot.
            return Fetch(adapter, stempelId, mandant, false);
        }

        /// <summary>
        /// Fetches an existing <see cref="PpsBdeStempelItem"/> using a given data adapter with the given keys.
        /// </summary>
        /// <param name="adapter">The adapter from which to fetch the item.</param>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="mandant">The mandant.</param>
        /// <param name="uncommittedSnapshot">Uses an uncommitted dirty read if supported</param>
        public static PpsBdeStempelItem Fetch(IEntityAdapter adapter, Int32 stempelId, Int16 mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // The flag is passed to the adapter, which applies a dirty read only where it supports
            // one.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Both key parts are added as equality clauses, so the query targets a single row.
            parameters.AddClauseParameter(StempelIdFieldID, stempelId);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an existing <see cref="PpsBdeStempelItem"/> using a given data adapter with the specified collection of keys.
        /// </summary>
        /// <param name="adapter">The adapter from which to fetch the item.</param>
        /// <param name="parameters">The query parameters (i.e. keys).</param>
        public static PpsBdeStempelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The result is whatever the adapter returns for these parameters. No extra key check
            // is made here.
            return adapter.Fetch<PpsBdeStempelItem>(parameters);
        }


        /// <summary>
        /// Deletes an entity from Data Store Location"
        /// </summary>
        /// <param name="adapter">The adapter from which to delete the item.</param>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="mandant">The mandant.</param>
        public static bool Delete(IEntityAdapter adapter, Int32 stempelId, Int16 mandant)
        {
            // A key-only instance is enough for the delete. Other fields stay at their defaults.
            PpsBdeStempelItem source = new PpsBdeStempelItem(stempelId, mandant);
            // TryDelete reports failure through its result, which is turned into a bool instead of
            // an exception.
            return adapter.TryDelete(source).IsSucceeded;
        }
        #endregion
        #region Constrained Relations

        /// <summary>
        /// Get an <see cref="PpsBdeStempelSplitSet"/> of associated <see cref="PpsBdeStempelSplitItem"> items.</see>
        /// </summary>
        public PpsBdeStempelSplitSet GetRelatedPpsBdeStempelSplit()
        {
            // A new entity has no stored row yet, so querying children by its keys would be
            // pointless. An empty set is returned instead.
            if (State == EntityDataState.New)
                return new PpsBdeStempelSplitSet();

            // Children are matched by StempelId and Mandant, and read with a committed read.
            return PpsBdeStempelSplitSet.Fetch(Adapter, this.StempelId, this.Mandant, false);
        }
        #endregion

        /// <summary>
        /// Update references to this entity in constrained relations with data
        /// </summary>
        /// <param name="childEntity">constrained child entity</param>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            // This copies the parent's current keys into the child. Because StempelId can change,
            // for example after the copy constructor zeroes it, children must be refreshed through
            // this before saving.
            if (childEntity is PpsBdeStempelSplitItem)

            {
                ((PpsBdeStempelSplitItem)childEntity).StempelId = this.StempelId;
                ((PpsBdeStempelSplitItem)childEntity).Mandant = this.Mandant;
            }

        }
    }
}
