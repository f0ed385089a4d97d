/*
 * Maps one row of the 'Druckbelege_Korrespondenz' entity onto typed properties. Each field
 * property reads or writes a value in the EntityItem base class's field store, keyed by the string
 * constants declared here, so a constant must match the logical field name the adapter uses.
 * Mandant, Typ and Druckbeleg together form the key that the key constructor, Create, Fetch and
 * Delete take. Most optional columns come in pairs: a nullable property for binding and a hidden
 * ...Value twin for the same field. On/off columns are stored as short -1 or 0 and exposed as
 * bool, and the static methods pass the key to an IEntityAdapter that loads or deletes the row.
 */
using System;
using System.Data;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Base class for type 'Druckbelege_Korrespondenz'
	/// </summary>
	[Serializable]
	public class DruckbelegeKorrespondenzItem : EntityItem
	{
		#region Constructors

		/// <summary>
		/// Leaves every field unset, so the key still has to be assigned through Mandant, Typ and
		/// Druckbeleg before the item can be fetched or deleted by key.
		/// </summary>
		public DruckbelegeKorrespondenzItem()
			: base()
		{
		}

        /// <summary>
        /// Fills only the three key fields and sets no Adapter. Create and Delete both build their
        /// instances through this constructor.
        /// </summary>
        public DruckbelegeKorrespondenzItem(short mandant, short typ, short druckbeleg )
        {
                 // The key is written through the properties, so each value lands in the base
                 // field store under its FieldID constant, exactly as a later property set would.
                 Mandant = mandant;
                 Typ = typ;
                 Druckbeleg = druckbeleg;
        }
		/// <summary>
		/// Builds a copy of another item of the same type, including its key values, because
		/// nothing here resets Mandant, Typ or Druckbeleg after the copy.
		/// </summary>
		public DruckbelegeKorrespondenzItem(DruckbelegeKorrespondenzItem source)
		{
			// All field values come from Clone on the base class. What Clone copies besides the
			// field store, such as the adapter or state, is decided there.
			this.Clone( source );
		}

		#endregion

		#region Entity Fields

		/// <summary>
		/// The logical name of the field 'Mandant'.</summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The logical name of the field 'Typ'.</summary>
		public const string TypFieldID = "Typ";

		/// <summary>
		/// The logical name of the field 'Druckbeleg'.</summary>
		public const string DruckbelegFieldID = "Druckbeleg";
        /// <summary>
        /// The constants from here down name the non-key columns. The indexer and the getters use
        /// them as keys into the field store, so renaming a string breaks the link to its column.
        /// </summary>
        public const string KennzeichenFieldID = "Kennzeichen";
        public const string BezeichnungFieldID = "Bezeichnung";
        public const string IstStandardFieldID = "IstStandard";
        public const string BelegstilFieldID = "Belegstil";
        public const string AdresspositionFieldID = "Adressposition";
        public const string HatLogoFieldID = "HatLogo";
        public const string LogoFieldID = "Logo";
        public const string LogoNameFieldID = "LogoName";
        public const string LogoHoeheFieldID = "LogoHoehe";
        public const string LogoBreiteFieldID = "LogoBreite";
        public const string LogoRandObenFieldID = "LogoRandOben";
        public const string LogoRandLinksFieldID = "LogoRandLinks";
        public const string LogoBelegkopfFieldID = "LogoBelegkopf";
        public const string BildAnzeigeFieldID = "BildAnzeige";
        public const string BildHoeheFieldID = "BildHoehe";
        public const string BildBreiteFieldID = "BildBreite";
        public const string BildRandLinksFieldID = "BildRandLinks";
        public const string BildBehandlungFieldID = "BildBehandlung";
        public const string FusstextspaltenFieldID = "Fusstextspalten";
        public const string SpaltenabstandFieldID = "Spaltenabstand";
        public const string SpaltenhoeheFieldID = "Spaltenhoehe";
        public const string TextausrichtungFieldID = "Textausrichtung";
        public const string SpaltenausgabeFieldID = "Spaltenausgabe";
        public const string FontNameFieldID = "FontName";
        public const string FontSizeFieldID = "FontSize";
        public const string FontColorFieldID = "FontColor";
        public const string FontWeightFieldID = "FontWeight";
        public const string FontBoldFieldID = "FontBold";
        public const string FontItalicFieldID = "FontItalic";
        public const string FontUnderlineFieldID = "FontUnderline";
        public const string Spalte1BreiteFieldID = "Spalte1Breite";
        public const string Spalte1TextFieldID = "Spalte1Text";
        public const string Spalte2BreiteFieldID = "Spalte2Breite";
        public const string Spalte2TextFieldID = "Spalte2Text";
        public const string Spalte3BreiteFieldID = "Spalte3Breite";
        public const string Spalte3TextFieldID = "Spalte3Text";
        public const string Spalte4BreiteFieldID = "Spalte4Breite";
        public const string Spalte4TextFieldID = "Spalte4Text";
        public const string HatSteuercodeFieldID = "HatSteuercode";
        public const string SichtbarPos1FieldID = "SichtbarPos1";
        public const string SichtbarPos2FieldID = "SichtbarPos2";
        public const string SichtbarPos3FieldID = "SichtbarPos3";
        public const string RandObenFieldID = "RandOben";
        public const string RandLinksFieldID = "RandLinks";
        public const string RandRechtsFieldID = "RandRechts";
        public const string RandUntenFieldID = "RandUnten";
        /// <summary>
        /// Names the row-version column read by the Timestamp property near the end of the class.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Entity Properties

		/// <summary>
		/// Gets or sets the value of the field with the logical name 'Mandant'.</summary>
		public short Mandant
		{
			// Every key getter reads its field as Int16, so any value written to the store for a
			// key must stay a short.
			get { return this.GetInt16( MandantFieldID ); }
			// The setter writes through the base indexer, so a change of a key field goes into the
			// same store that Fetch and Delete read their key from.
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the field with the logical name 'Typ'.</summary>
		public short Typ
		{
			get { return this.GetInt16( TypFieldID ); }
			set { this[TypFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the field with the logical name 'Druckbeleg'.</summary>
		public short Druckbeleg
		{
			get { return this.GetInt16( DruckbelegFieldID ); }
			set { this[DruckbelegFieldID] = value; }
		}

        /// <summary>
        /// Optional text columns use GetNullableString here. The hidden ...Value twin below reads
        /// the same field with GetString for callers that want the plain getter.
        /// </summary>
        public string Kennzeichen
        {
                get { return this.GetNullableString(KennzeichenFieldID); }
                set { this[KennzeichenFieldID] = value; }
        }

        /// <summary>
        /// HiddenForDataBinding together with Browsable(false) keeps this twin out of data binding
        /// and property grids, so a bound grid shows only the nullable property for the column.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string KennzeichenValue
        {
                // Read-only on purpose: writes to Kennzeichen go through the nullable property
                // above, and both read the same KennzeichenFieldID field.
                get { return this.GetString(KennzeichenFieldID); }
        }
        public string Bezeichnung
        {
                get { return this.GetNullableString(BezeichnungFieldID); }
                set { this[BezeichnungFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public string BezeichnungValue
        {
                get { return this.GetString(BezeichnungFieldID); }
        }
        /// <summary>
        /// On/off column stored as a short in the field store and exposed as bool. The same pattern
        /// is used for HatLogo, BildAnzeige, FontBold, FontItalic, FontUnderline, HatSteuercode and
        /// SichtbarPos1 to SichtbarPos3.
        /// </summary>
        public bool IstStandard
        {
                // Convert.ToBoolean treats any non-zero short as true. A stored -1 or 1 reads as
                // true and only 0 reads as false.
                get { return System.Convert.ToBoolean(this.GetInt16(IstStandardFieldID)); }
                set { 
                        if (value) {
        // True is written as -1, not 1. So reading 1 and writing it back through this setter
        // changes the stored value to -1 while the bool stays true.
        this[IstStandardFieldID] = (short)-1;
                }
                else {
                        // The explicit (short) cast makes the boxed value an Int16, the same type
                        // the getter reads with GetInt16, rather than an int literal.
                        this[IstStandardFieldID] = (short)0;
                }
                }
        }
        /// <summary>
        /// Numeric optional columns return null through GetNullableInt16 when the field holds no
        /// value. BelegstilValue below reads the same field as a plain short.
        /// </summary>
        public short? Belegstil
        {
                get { return this.GetNullableInt16(BelegstilFieldID); }
                set { this[BelegstilFieldID] = value; }
        }

        /// <summary>
        /// The non-nullable twin returns short, so it cannot report a missing value. What a stored
        /// null turns into is decided by GetInt16.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short BelegstilValue
        {
                get { return this.GetInt16(BelegstilFieldID); }
        }
        public short? Adressposition
        {
                get { return this.GetNullableInt16(AdresspositionFieldID); }
                set { this[AdresspositionFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public short AdresspositionValue
        {
                get { return this.GetInt16(AdresspositionFieldID); }
        }
        /// <summary>
        /// HatLogo is a stored flag of its own and is never derived from Logo. Setting one does not
        /// change the other.
        /// </summary>
        public bool HatLogo
        {
                get { return System.Convert.ToBoolean(this.GetInt16(HatLogoFieldID)); }
                set { 
                        if (value) {
        this[HatLogoFieldID] = (short)-1;
                }
                else {
                        this[HatLogoFieldID] = (short)0;
                }
                }
        }
        /// <summary>
        /// Binary logo data. The getter and the setter pass the byte array straight to and from the
        /// field store.
        /// </summary>
        public byte[] Logo
        {
                get { return this.GetBytes(LogoFieldID); }
                set { this[LogoFieldID] = value; }
        }

        /// <summary>
        /// Unlike the other ...Value twins, this one reads through the same GetBytes call as Logo,
        /// so both properties return the same result.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] LogoValue
        {
                get { return this.GetBytes(LogoFieldID); }
        }
        public string LogoName
        {
                get { return this.GetNullableString(LogoNameFieldID); }
                set { this[LogoNameFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public string LogoNameValue
        {
                get { return this.GetString(LogoNameFieldID); }
        }
        /// <summary>
        /// Logo size and margin columns are decimals. Each has a nullable property and a hidden
        /// decimal twin that reads the same field through GetDecimal.
        /// </summary>
        public decimal? LogoHoehe
        {
                get { return this.GetNullableDecimal(LogoHoeheFieldID); }
                set { this[LogoHoeheFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal LogoHoeheValue
        {
                get { return this.GetDecimal(LogoHoeheFieldID); }
        }
        public decimal? LogoBreite
        {
                get { return this.GetNullableDecimal(LogoBreiteFieldID); }
                set { this[LogoBreiteFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal LogoBreiteValue
        {
                get { return this.GetDecimal(LogoBreiteFieldID); }
        }
        public decimal? LogoRandOben
        {
                get { return this.GetNullableDecimal(LogoRandObenFieldID); }
                set { this[LogoRandObenFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal LogoRandObenValue
        {
                get { return this.GetDecimal(LogoRandObenFieldID); }
        }
        public decimal? LogoRandLinks
        {
                get { return this.GetNullableDecimal(LogoRandLinksFieldID); }
                set { this[LogoRandLinksFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal LogoRandLinksValue
        {
                get { return this.GetDecimal(LogoRandLinksFieldID); }
        }
        /// <summary>
        /// LogoBelegkopf is a short-valued setting, not a bool. It is read with GetNullableInt16
        /// and has no -1/0 flag conversion.
        /// </summary>
        public short? LogoBelegkopf
        {
                get { return this.GetNullableInt16(LogoBelegkopfFieldID); }
                set { this[LogoBelegkopfFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public short LogoBelegkopfValue
        {
                get { return this.GetInt16(LogoBelegkopfFieldID); }
        }
        /// <summary>
        /// BildAnzeige is a flag, while the picture's size, margin and handling live in the
        /// separate BildHoehe, BildBreite, BildRandLinks and BildBehandlung columns below.
        /// </summary>
        public bool BildAnzeige
        {
                get { return System.Convert.ToBoolean(this.GetInt16(BildAnzeigeFieldID)); }
                set { 
                        if (value) {
        this[BildAnzeigeFieldID] = (short)-1;
                }
                else {
                        this[BildAnzeigeFieldID] = (short)0;
                }
                }
        }
        public decimal? BildHoehe
        {
                get { return this.GetNullableDecimal(BildHoeheFieldID); }
                set { this[BildHoeheFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal BildHoeheValue
        {
                get { return this.GetDecimal(BildHoeheFieldID); }
        }
        public decimal? BildBreite
        {
                get { return this.GetNullableDecimal(BildBreiteFieldID); }
                set { this[BildBreiteFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal BildBreiteValue
        {
                get { return this.GetDecimal(BildBreiteFieldID); }
        }
        public decimal? BildRandLinks
        {
                get { return this.GetNullableDecimal(BildRandLinksFieldID); }
                set { this[BildRandLinksFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal BildRandLinksValue
        {
                get { return this.GetDecimal(BildRandLinksFieldID); }
        }
        public short? BildBehandlung
        {
                get { return this.GetNullableInt16(BildBehandlungFieldID); }
                set { this[BildBehandlungFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public short BildBehandlungValue
        {
                get { return this.GetInt16(BildBehandlungFieldID); }
        }
        /// <summary>
        /// Number of footer text columns as a nullable short. The four Spalte1 to Spalte4 width and
        /// text pairs further down hold the individual column settings.
        /// </summary>
        public short? Fusstextspalten
        {
                get { return this.GetNullableInt16(FusstextspaltenFieldID); }
                set { this[FusstextspaltenFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public short FusstextspaltenValue
        {
                get { return this.GetInt16(FusstextspaltenFieldID); }
        }
        public decimal? Spaltenabstand
        {
                get { return this.GetNullableDecimal(SpaltenabstandFieldID); }
                set { this[SpaltenabstandFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal SpaltenabstandValue
        {
                get { return this.GetDecimal(SpaltenabstandFieldID); }
        }
        public decimal? Spaltenhoehe
        {
                get { return this.GetNullableDecimal(SpaltenhoeheFieldID); }
                set { this[SpaltenhoeheFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal SpaltenhoeheValue
        {
                get { return this.GetDecimal(SpaltenhoeheFieldID); }
        }
        public short? Textausrichtung
        {
                get { return this.GetNullableInt16(TextausrichtungFieldID); }
                set { this[TextausrichtungFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public short TextausrichtungValue
        {
                get { return this.GetInt16(TextausrichtungFieldID); }
        }
        public short? Spaltenausgabe
        {
                get { return this.GetNullableInt16(SpaltenausgabeFieldID); }
                set { this[SpaltenausgabeFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public short SpaltenausgabeValue
        {
                get { return this.GetInt16(SpaltenausgabeFieldID); }
        }
        /// <summary>
        /// Font settings start here. Name and size are nullable, while bold, italic and underline
        /// are -1/0 flags exposed as bool.
        /// </summary>
        public string FontName
        {
                get { return this.GetNullableString(FontNameFieldID); }
                set { this[FontNameFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public string FontNameValue
        {
                get { return this.GetString(FontNameFieldID); }
        }
        public decimal? FontSize
        {
                get { return this.GetNullableDecimal(FontSizeFieldID); }
                set { this[FontSizeFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal FontSizeValue
        {
                get { return this.GetDecimal(FontSizeFieldID); }
        }
        /// <summary>
        /// FontColor is the only Int32 column in the class. Its getters are GetNullableInt32 and
        /// GetInt32, so a value assigned to it should be an int, not a short.
        /// </summary>
        public int? FontColor
        {
                get { return this.GetNullableInt32(FontColorFieldID); }
                set { this[FontColorFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public int FontColorValue
        {
                get { return this.GetInt32(FontColorFieldID); }
        }
        /// <summary>
        /// FontWeight is kept as a nullable short separate from the FontBold flag. The class does
        /// not keep the two in step.
        /// </summary>
        public short? FontWeight
        {
                get { return this.GetNullableInt16(FontWeightFieldID); }
                set { this[FontWeightFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public short FontWeightValue
        {
                get { return this.GetInt16(FontWeightFieldID); }
        }
        public bool FontBold
        {
                get { return System.Convert.ToBoolean(this.GetInt16(FontBoldFieldID)); }
                set { 
                        if (value) {
        this[FontBoldFieldID] = (short)-1;
                }
                else {
                        this[FontBoldFieldID] = (short)0;
                }
                }
        }
        public bool FontItalic
        {
                get { return System.Convert.ToBoolean(this.GetInt16(FontItalicFieldID)); }
                set { 
                        if (value) {
        this[FontItalicFieldID] = (short)-1;
                }
                else {
                        this[FontItalicFieldID] = (short)0;
                }
                }
        }
        public bool FontUnderline
        {
                get { return System.Convert.ToBoolean(this.GetInt16(FontUnderlineFieldID)); }
                set { 
                        if (value) {
        this[FontUnderlineFieldID] = (short)-1;
                }
                else {
                        this[FontUnderlineFieldID] = (short)0;
                }
                }
        }
        /// <summary>
        /// The four footer columns each have a decimal width and a text. Spalte1 to Spalte4 follow
        /// the same nullable property and hidden twin pattern.
        /// </summary>
        public decimal? Spalte1Breite
        {
                get { return this.GetNullableDecimal(Spalte1BreiteFieldID); }
                set { this[Spalte1BreiteFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal Spalte1BreiteValue
        {
                get { return this.GetDecimal(Spalte1BreiteFieldID); }
        }
        public string Spalte1Text
        {
                get { return this.GetNullableString(Spalte1TextFieldID); }
                set { this[Spalte1TextFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public string Spalte1TextValue
        {
                get { return this.GetString(Spalte1TextFieldID); }
        }
        public decimal? Spalte2Breite
        {
                get { return this.GetNullableDecimal(Spalte2BreiteFieldID); }
                set { this[Spalte2BreiteFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal Spalte2BreiteValue
        {
                get { return this.GetDecimal(Spalte2BreiteFieldID); }
        }
        public string Spalte2Text
        {
                get { return this.GetNullableString(Spalte2TextFieldID); }
                set { this[Spalte2TextFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public string Spalte2TextValue
        {
                get { return this.GetString(Spalte2TextFieldID); }
        }
        public decimal? Spalte3Breite
        {
                get { return this.GetNullableDecimal(Spalte3BreiteFieldID); }
                set { this[Spalte3BreiteFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal Spalte3BreiteValue
        {
                get { return this.GetDecimal(Spalte3BreiteFieldID); }
        }
        public string Spalte3Text
        {
                get { return this.GetNullableString(Spalte3TextFieldID); }
                set { this[Spalte3TextFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public string Spalte3TextValue
        {
                get { return this.GetString(Spalte3TextFieldID); }
        }
        public decimal? Spalte4Breite
        {
                get { return this.GetNullableDecimal(Spalte4BreiteFieldID); }
                set { this[Spalte4BreiteFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal Spalte4BreiteValue
        {
                get { return this.GetDecimal(Spalte4BreiteFieldID); }
        }
        public string Spalte4Text
        {
                get { return this.GetNullableString(Spalte4TextFieldID); }
                set { this[Spalte4TextFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public string Spalte4TextValue
        {
                get { return this.GetString(Spalte4TextFieldID); }
        }
        /// <summary>
        /// HatSteuercode uses the same -1/0 storage as the other flags, so it reads true for any
        /// non-zero stored value.
        /// </summary>
        public bool HatSteuercode
        {
                get { return System.Convert.ToBoolean(this.GetInt16(HatSteuercodeFieldID)); }
                set { 
                        if (value) {
        this[HatSteuercodeFieldID] = (short)-1;
                }
                else {
                        this[HatSteuercodeFieldID] = (short)0;
                }
                }
        }
        /// <summary>
        /// The three visibility flags SichtbarPos1 to SichtbarPos3 are independent columns. The
        /// code sets no rule between them.
        /// </summary>
        public bool SichtbarPos1
        {
                get { return System.Convert.ToBoolean(this.GetInt16(SichtbarPos1FieldID)); }
                set { 
                        if (value) {
        this[SichtbarPos1FieldID] = (short)-1;
                }
                else {
                        this[SichtbarPos1FieldID] = (short)0;
                }
                }
        }
        public bool SichtbarPos2
        {
                get { return System.Convert.ToBoolean(this.GetInt16(SichtbarPos2FieldID)); }
                set { 
                        if (value) {
        this[SichtbarPos2FieldID] = (short)-1;
                }
                else {
                        this[SichtbarPos2FieldID] = (short)0;
                }
                }
        }
        public bool SichtbarPos3
        {
                get { return System.Convert.ToBoolean(this.GetInt16(SichtbarPos3FieldID)); }
                set { 
                        if (value) {
        this[SichtbarPos3FieldID] = (short)-1;
                }
                else {
                        this[SichtbarPos3FieldID] = (short)0;
                }
                }
        }
        /// <summary>
        /// Page margins as nullable decimals, each with a hidden decimal twin that reads through
        /// GetDecimal.
        /// </summary>
        public decimal? RandOben
        {
                get { return this.GetNullableDecimal(RandObenFieldID); }
                set { this[RandObenFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal RandObenValue
        {
                get { return this.GetDecimal(RandObenFieldID); }
        }
        public decimal? RandLinks
        {
                get { return this.GetNullableDecimal(RandLinksFieldID); }
                set { this[RandLinksFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal RandLinksValue
        {
                get { return this.GetDecimal(RandLinksFieldID); }
        }
        public decimal? RandRechts
        {
                get { return this.GetNullableDecimal(RandRechtsFieldID); }
                set { this[RandRechtsFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal RandRechtsValue
        {
                get { return this.GetDecimal(RandRechtsFieldID); }
        }
        public decimal? RandUnten
        {
                get { return this.GetNullableDecimal(RandUntenFieldID); }
                set { this[RandUntenFieldID] = value; }
        }

        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal RandUntenValue
        {
                get { return this.GetDecimal(RandUntenFieldID); }
        }

        /// <summary>
        /// Row-version bytes, hidden from binding and property grids. Unlike the ...Value twins it
        /// has a public setter, so a copied or reloaded value can be written back.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
                // The array comes from GetBytes just as for Logo, with no conversion.
                get { return this.GetBytes(TimestampFieldID); }
                set { this[TimestampFieldID] = value; }
        }
		#endregion
		#region IEntity Members

		/// <summary>
		/// Returns the declared class itself through typeof, so a subclass instance still reports
		/// DruckbelegeKorrespondenzItem.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof( DruckbelegeKorrespondenzItem ); }
		}

		#endregion

		#region Static Methods

		/// <summary>
		/// Creates and returns a new entity.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> that is used to create the entity instance.</param>
		/// <param name="mandant">The value of the field 'Mandant' for the entity.</param>
		/// <param name="typ">The value of the field 'Typ' for the entity.</param>
		/// <param name="druckbeleg">The value of the field 'Druckbeleg' for the entity.</param>
		/// <returns>The entity instance.</returns>
		public static DruckbelegeKorrespondenzItem Create( IEntityAdapter adapter, short mandant, short typ, short druckbeleg )
		{
			// The item is built only from its key and is not loaded or saved here. Any row data
			// has to be set on it afterwards.
			var item = new DruckbelegeKorrespondenzItem( mandant, typ, druckbeleg );
			// Attaches the adapter so later operations on the item that use Adapter have one. The
			// key constructor does not set it.
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Returns an entity instance based on the entities key fields.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="mandant">Value of the field 'Mandant'.</param>
		/// <param name="typ">Value of the field 'Typ'.</param>
		/// <param name="druckbeleg">Value of the field 'Druckbeleg'.</param>
		/// <returns></returns>
		public static DruckbelegeKorrespondenzItem Fetch( IEntityAdapter adapter, short mandant, short typ, short druckbeleg )
		{
			// Delegates with uncommittedSnapshot = false, so this overload never asks for
			// uncommitted snapshot rows.
			return Fetch( adapter, mandant, typ, druckbeleg, false );
		}

		/// <summary>
		/// Returns an entity instance based on the entities key fields.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="mandant">Value of the field 'Mandant'.</param>
		/// <param name="typ">Value of the field 'Typ'.</param>
		/// <param name="druckbeleg">Value of the field 'Druckbeleg'.</param>
		/// <param name="uncommittedSnapshot">If uncommitted transactions are to be read when isolation level is set to ReadCommittedSnapshot.</param>
		/// <returns></returns>
		public static DruckbelegeKorrespondenzItem Fetch( IEntityAdapter adapter, short mandant, short typ, short druckbeleg, bool uncommittedSnapshot )
		{
			// Builds the key filter as a parameter list. The flag and the three clause parameters
			// are all set before the list is passed on.
			var parameters = new QueryParameterList();
			// Forwarded unchanged to the adapter through the parameter list. Per its parameter doc
			// it matters only under ReadCommittedSnapshot isolation.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Clause names are the FieldID constants, so the filter uses the same logical names as
			// the properties. For example, 1, 2, 3 adds Mandant = 1, Typ = 2 and Druckbeleg = 3.
			parameters.AddClauseParameter( MandantFieldID, mandant );
			parameters.AddClauseParameter( TypFieldID, typ );
			parameters.AddClauseParameter( DruckbelegFieldID, druckbeleg );
			// Goes through the public parameter-list overload, so callers that build their own
			// QueryParameterList reach the same adapter call.
			return DruckbelegeKorrespondenzItem.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Returns an entity instance based on the primary key name {pk_name} that is constructed
		/// from the specified parameters.
		/// </summary>
		/// <returns></returns>
		public static DruckbelegeKorrespondenzItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// The adapter runs the query and builds the item. Whether a missing row gives null or
			// an error is decided by the adapter.
			return adapter.Fetch<DruckbelegeKorrespondenzItem>( parameters );
		}

		/// <summary>
		/// Deletes the entity with the specified primary key values.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="mandant">Value of 'Mandant'.</param>
		/// <param name="typ">Value of 'Typ'.</param>
		/// <param name="druckbeleg">Value of 'Druckbeleg'.</param>
		/// <returns></returns>
		public static bool Delete( IEntityAdapter adapter, short mandant, short typ, short druckbeleg )
		{
			// A temporary instance that carries only the key is enough for the delete. It has no
			// Adapter and no other field values.
			DruckbelegeKorrespondenzItem instance = new DruckbelegeKorrespondenzItem(
				mandant, typ, druckbeleg );
			// Returns only the IsSucceeded flag of the TryDelete result, so a caller cannot tell a
			// missing row from another failure.
			return adapter.TryDelete( instance ).IsSucceeded;
		}

		#endregion

		#region Protected Methods

		/// <summary>
		/// Empty because this item exposes no related child sets whose key fields would need
		/// updating from this item's key.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
		}

		#endregion
	}
} // Renlarex.OfficeLine.Data.Entities
