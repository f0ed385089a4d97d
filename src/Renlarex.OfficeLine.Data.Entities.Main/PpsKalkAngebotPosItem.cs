using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a single PpsKalkAngebotPosItem entity instance.
	/// </summary>
	[Serializable()]
	public class PpsKalkAngebotPosItem : EntityItem
	{

		#region FieldID constant definitions

		/// <summary>
		/// The unique identifier for the AngKalkId field.
		/// </summary>
		public const string AngKalkIdFieldID = "AngKalkId";

		/// <summary>
		/// The unique identifier for the AngKalkPosId field.
		/// </summary>
		public const string AngKalkPosIdFieldID = "AngKalkPosId";

		/// <summary>
		/// The unique identifier for the Mandant field.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The unique identifier for the BelPosReferenz field.
		/// </summary>
		public const string BelPosReferenzFieldID = "BelPosReferenz";

		/// <summary>
		/// The unique identifier for the Position field.
		/// </summary>
		public const string PositionFieldID = "Position";

		/// <summary>
		/// The unique identifier for the BelId field.
		/// </summary>
		public const string BelIdFieldID = "BelId";

		/// <summary>
		/// The unique identifier for the BelPosId field.
		/// </summary>
		public const string BelPosIdFieldID = "BelPosId";

		/// <summary>
		/// The unique identifier for the Stufe field.
		/// </summary>
		public const string StufeFieldID = "Stufe";

		/// <summary>
		/// The unique identifier for the PosTyp field.
		/// </summary>
		public const string PosTypFieldID = "PosTyp";

		/// <summary>
		/// The unique identifier for the Artikelnummer field.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";

		/// <summary>
		/// The unique identifier for the AuspraegungId field.
		/// </summary>
		public const string AuspraegungIdFieldID = "AuspraegungId";

		/// <summary>
		/// The unique identifier for the Variante field.
		/// </summary>
		public const string VarianteFieldID = "Variante";

		/// <summary>
		/// The unique identifier for the Matchcode field.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";

		/// <summary>
		/// The unique identifier for the Bezeichnung1 field.
		/// </summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";

		/// <summary>
		/// The unique identifier for the Bezeichnung2 field.
		/// </summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";

		/// <summary>
		/// The unique identifier for the Dimensionstext field.
		/// </summary>
		public const string DimensionstextFieldID = "Dimensionstext";

		/// <summary>
		/// The unique identifier for the Fremdfertiger field.
		/// </summary>
		public const string FremdfertigerFieldID = "Fremdfertiger";

		/// <summary>
		/// The unique identifier for the Gruppe field.
		/// </summary>
		public const string GruppeFieldID = "Gruppe";

		/// <summary>
		/// The unique identifier for the Menge field.
		/// </summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		/// The unique identifier for the Zeit field.
		/// </summary>
		public const string ZeitFieldID = "Zeit";

		/// <summary>
		/// The unique identifier for the Lagermengeneinheit field.
		/// </summary>
		public const string LagermengeneinheitFieldID = "Lagermengeneinheit";

		/// <summary>
		/// The unique identifier for the Dezimalstellenlager field.
		/// </summary>
		public const string DezimalstellenlagerFieldID = "Dezimalstellenlager";

		/// <summary>
		/// The unique identifier for the Einzelpreis field.
		/// </summary>
		public const string EinzelpreisFieldID = "Einzelpreis";

		/// <summary>
		/// The unique identifier for the EinzelpreisAngebot field.
		/// </summary>
		public const string EinzelpreisAngebotFieldID = "EinzelpreisAngebot";

		/// <summary>
		/// The unique identifier for the ZeitRuesten field.
		/// </summary>
		public const string ZeitRuestenFieldID = "ZeitRuesten";

		/// <summary>
		/// The unique identifier for the Timestamp field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
                
		#endregion

		#region Constructors

		/// <summary>
		/// Initializes a new empty instance of the <see cref="PpsKalkAngebotPosItem"/> class.
		/// </summary>
		public PpsKalkAngebotPosItem()
		{}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKalkAngebotPosItem"/> class.
		/// </summary>
		/// <param name="angKalkId">An initial value for the AngKalkId property.</param>
		/// <param name="angKalkPosId">An initial value for the AngKalkPosId property.</param>
		/// <param name="mandant">An initial value for the Mandant property.</param>
		public PpsKalkAngebotPosItem(int angKalkId, int angKalkPosId, short mandant)
		{
			// The three keys together identify one record; Fetch and Delete query on exactly
			// these, so all three must be set before either is used.
			this.AngKalkId = angKalkId;
			// AngKalkPosId is the key part the copy constructor resets, so it distinguishes lines
			// within one AngKalkId.
			this.AngKalkPosId = angKalkPosId;
			// Mandant scopes every lookup in this file; a wrong value finds nothing rather than a
			// record of another client.
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKalkAngebotPosItem"/> class as a
		/// copy of the specified source instance.
		/// </summary>
		/// <param name="source">The source instance to copy.</param>
		public PpsKalkAngebotPosItem(PpsKalkAngebotPosItem source)
		{
			// Clone copies the source's field values, AngKalkId and Mandant included, so the copy
			// stays under the same parent and client.
			base.Clone(source); // Clone all standard EntityItem state
			// Zeroing AngKalkPosId keeps the copy from carrying the source's full key, so saving
			// it cannot target the source row.
			this.AngKalkPosId = 0; // Force new primary key value
		}

		#endregion

		#region Data field properties

		/// <summary>
		/// Gets or sets the AngKalkId field value.
		/// </summary>
		/// <value>The AngKalkId value.</value>
		public int AngKalkId
		{
			// GetInt32 is used here because the key is not nullable; a record without a value
			// reads as the type default.
			get { return this.GetInt32(AngKalkIdFieldID); }
			
			set { this[AngKalkIdFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the AngKalkPosId field value.
		/// </summary>
		/// <value>The AngKalkPosId value.</value>
		public int AngKalkPosId
		{
			get { return this.GetInt32(AngKalkPosIdFieldID); }
			
			set { this[AngKalkPosIdFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Mandant field value.
		/// </summary>
		/// <value>The Mandant value.</value>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			
			set { this[MandantFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the BelPosReferenz field value.
		/// </summary>
		/// <value>The BelPosReferenz value.</value>
		public int? BelPosReferenz
		{
			// The nullable getter tells a missing reference apart from zero; BelPosReferenzValue
			// below cannot.
			get { return this.GetNullableInt32(BelPosReferenzFieldID); }
			
			set { this[BelPosReferenzFieldID] = value; }
		}

		/// <summary>
		/// Gets the BelPosReferenz field value, or a default value if null.
		/// </summary>
		/// <value>The BelPosReferenz value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public int BelPosReferenzValue
		{
			// Returns the default for a null field, so 0 here may mean either a stored 0 or no
			// value; check BelPosReferenz when that matters.
			get { return this.GetInt32(BelPosReferenzFieldID); }
		}

		/// <summary>
		/// Gets or sets the Position field value.
		/// </summary>
		/// <value>The Position value.</value>
		public int? Position
		{
			get { return this.GetNullableInt32(PositionFieldID); }
			
			set { this[PositionFieldID] = value; }
		}

		/// <summary>
		/// Gets the Position field value, or a default value if null.
		/// </summary>
		/// <value>The Position value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public int PositionValue
		{
			// As with the other Value properties, null and 0 read the same here.
			get { return this.GetInt32(PositionFieldID); }
		}

		/// <summary>
		/// Gets or sets the BelId field value.
		/// </summary>
		/// <value>The BelId value.</value>
		public int? BelId
		{
			get { return this.GetNullableInt32(BelIdFieldID); }
			
			set { this[BelIdFieldID] = value; }
		}

		/// <summary>
		/// Gets the BelId field value, or a default value if null.
		/// </summary>
		/// <value>The BelId value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public int BelIdValue
		{
			get { return this.GetInt32(BelIdFieldID); }
		}

		/// <summary>
		/// Gets or sets the BelPosId field value.
		/// </summary>
		/// <value>The BelPosId value.</value>
		public int? BelPosId
		{
			get { return this.GetNullableInt32(BelPosIdFieldID); }
			
			set { this[BelPosIdFieldID] = value; }
		}

		/// <summary>
		/// Gets the BelPosId field value, or a default value if null.
		/// </summary>
		/// <value>The BelPosId value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public int BelPosIdValue
		{
			get { return this.GetInt32(BelPosIdFieldID); }
		}

		/// <summary>
		/// Gets or sets the Stufe field value.
		/// </summary>
		/// <value>The Stufe value.</value>
		public short? Stufe
		{
			get { return this.GetNullableInt16(StufeFieldID); }
			
			set { this[StufeFieldID] = value; }
		}

		/// <summary>
		/// Gets the Stufe field value, or a default value if null.
		/// </summary>
		/// <value>The Stufe value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public short StufeValue
		{
			// Null and 0 read the same here; use Stufe to tell them apart.
			get { return this.GetInt16(StufeFieldID); }
		}

		/// <summary>
		/// Gets or sets the PosTyp field value.
		/// </summary>
		/// <value>The PosTyp value.</value>
		public string PosTyp
		{
			// Strings have a nullable and a non-null reader pair; PosTyp may return null,
			// PosTypValue returns the default instead.
			get { return this.GetNullableString(PosTypFieldID); }
			
			set { this[PosTypFieldID] = value; }
		}

		/// <summary>
		/// Gets the PosTyp field value, or a default value if null.
		/// </summary>
		/// <value>The PosTyp value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public string PosTypValue
		{
			get { return this.GetString(PosTypFieldID); }
		}

		/// <summary>
		/// Gets or sets the Artikelnummer field value.
		/// </summary>
		/// <value>The Artikelnummer value.</value>
		public string Artikelnummer
		{
			get { return this.GetNullableString(ArtikelnummerFieldID); }
			
			set { this[ArtikelnummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the Artikelnummer field value, or a default value if null.
		/// </summary>
		/// <value>The Artikelnummer value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public string ArtikelnummerValue
		{
			get { return this.GetString(ArtikelnummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the AuspraegungId field value.
		/// </summary>
		/// <value>The AuspraegungId value.</value>
		public int? AuspraegungId
		{
			get { return this.GetNullableInt32(AuspraegungIdFieldID); }
			
			set { this[AuspraegungIdFieldID] = value; }
		}

		/// <summary>
		/// Gets the AuspraegungId field value, or a default value if null.
		/// </summary>
		/// <value>The AuspraegungId value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public int AuspraegungIdValue
		{
			get { return this.GetInt32(AuspraegungIdFieldID); }
		}

		/// <summary>
		/// Gets or sets the Variante field value.
		/// </summary>
		/// <value>The Variante value.</value>
		public int? Variante
		{
			get { return this.GetNullableInt32(VarianteFieldID); }
			
			set { this[VarianteFieldID] = value; }
		}

		/// <summary>
		/// Gets the Variante field value, or a default value if null.
		/// </summary>
		/// <value>The Variante value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public int VarianteValue
		{
			get { return this.GetInt32(VarianteFieldID); }
		}

		/// <summary>
		/// Gets or sets the Matchcode field value.
		/// </summary>
		/// <value>The Matchcode value.</value>
		public string Matchcode
		{
			get { return this.GetNullableString(MatchcodeFieldID); }
			
			set { this[MatchcodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the Matchcode field value, or a default value if null.
		/// </summary>
		/// <value>The Matchcode value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public string MatchcodeValue
		{
			get { return this.GetString(MatchcodeFieldID); }
		}

		/// <summary>
		/// Gets or sets the Bezeichnung1 field value.
		/// </summary>
		/// <value>The Bezeichnung1 value.</value>
		public string Bezeichnung1
		{
			get { return this.GetNullableString(Bezeichnung1FieldID); }
			
			set { this[Bezeichnung1FieldID] = value; }
		}

		/// <summary>
		/// Gets the Bezeichnung1 field value, or a default value if null.
		/// </summary>
		/// <value>The Bezeichnung1 value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public string Bezeichnung1Value
		{
			get { return this.GetString(Bezeichnung1FieldID); }
		}

		/// <summary>
		/// Gets or sets the Bezeichnung2 field value.
		/// </summary>
		/// <value>The Bezeichnung2 value.</value>
		public string Bezeichnung2
		{
			get { return this.GetNullableString(Bezeichnung2FieldID); }
			
			set { this[Bezeichnung2FieldID] = value; }
		}

		/// <summary>
		/// Gets the Bezeichnung2 field value, or a default value if null.
		/// </summary>
		/// <value>The Bezeichnung2 value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public string Bezeichnung2Value
		{
			get { return this.GetString(Bezeichnung2FieldID); }
		}

		/// <summary>
		/// Gets or sets the Dimensionstext field value.
		/// </summary>
		/// <value>The Dimensionstext value.</value>
		public string Dimensionstext
		{
			get { return this.GetNullableString(DimensionstextFieldID); }
			
			set { this[DimensionstextFieldID] = value; }
		}

		/// <summary>
		/// Gets the Dimensionstext field value, or a default value if null.
		/// </summary>
		/// <value>The Dimensionstext value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public string DimensionstextValue
		{
			get { return this.GetString(DimensionstextFieldID); }
		}

		/// <summary>
		/// Gets or sets the Fremdfertiger field value.
		/// </summary>
		/// <value>The Fremdfertiger value.</value>
		public string Fremdfertiger
		{
			get { return this.GetNullableString(FremdfertigerFieldID); }
			
			set { this[FremdfertigerFieldID] = value; }
		}

		/// <summary>
		/// Gets the Fremdfertiger field value, or a default value if null.
		/// </summary>
		/// <value>The Fremdfertiger value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public string FremdfertigerValue
		{
			get { return this.GetString(FremdfertigerFieldID); }
		}

		/// <summary>
		/// Gets or sets the Gruppe field value.
		/// </summary>
		/// <value>The Gruppe value.</value>
		public string Gruppe
		{
			get { return this.GetNullableString(GruppeFieldID); }
			
			set { this[GruppeFieldID] = value; }
		}

		/// <summary>
		/// Gets the Gruppe field value, or a default value if null.
		/// </summary>
		/// <value>The Gruppe value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public string GruppeValue
		{
			get { return this.GetString(GruppeFieldID); }
		}

		/// <summary>
		/// Gets or sets the Menge field value.
		/// </summary>
		/// <value>The Menge value.</value>
		public decimal? Menge
		{
			// Menge is nullable on this record, while the batch line's Menge is not, so code
			// moving values between them must decide what a null becomes.
			get { return this.GetNullableDecimal(MengeFieldID); }
			
			set { this[MengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the Menge field value, or a default value if null.
		/// </summary>
		/// <value>The Menge value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public decimal MengeValue
		{
			// A null quantity reads as 0 here, which silently turns a missing quantity into zero
			// in any sum or product built on it.
			get { return this.GetDecimal(MengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the Zeit field value.
		/// </summary>
		/// <value>The Zeit value.</value>
		public string Zeit
		{
			// Zeit and ZeitRuesten are strings, not numbers, so arithmetic on them needs explicit
			// parsing by the caller.
			get { return this.GetNullableString(ZeitFieldID); }
			
			set { this[ZeitFieldID] = value; }
		}

		/// <summary>
		/// Gets the Zeit field value, or a default value if null.
		/// </summary>
		/// <value>The Zeit value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public string ZeitValue
		{
			get { return this.GetString(ZeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the Lagermengeneinheit field value.
		/// </summary>
		/// <value>The Lagermengeneinheit value.</value>
		public string Lagermengeneinheit
		{
			get { return this.GetNullableString(LagermengeneinheitFieldID); }
			
			set { this[LagermengeneinheitFieldID] = value; }
		}

		/// <summary>
		/// Gets the Lagermengeneinheit field value, or a default value if null.
		/// </summary>
		/// <value>The Lagermengeneinheit value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public string LagermengeneinheitValue
		{
			get { return this.GetString(LagermengeneinheitFieldID); }
		}

		/// <summary>
		/// Gets or sets the Dezimalstellenlager field value.
		/// </summary>
		/// <value>The Dezimalstellenlager value.</value>
		public short? Dezimalstellenlager
		{
			// Dezimalstellenlager is stored as a short and may be null; DezimalstellenlagerValue
			// gives 0 for null.
			get { return this.GetNullableInt16(DezimalstellenlagerFieldID); }
			
			set { this[DezimalstellenlagerFieldID] = value; }
		}

		/// <summary>
		/// Gets the Dezimalstellenlager field value, or a default value if null.
		/// </summary>
		/// <value>The Dezimalstellenlager value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public short DezimalstellenlagerValue
		{
			get { return this.GetInt16(DezimalstellenlagerFieldID); }
		}

		/// <summary>
		/// Gets or sets the Einzelpreis field value.
		/// </summary>
		/// <value>The Einzelpreis value.</value>
		public decimal? Einzelpreis
		{
			// Einzelpreis and EinzelpreisAngebot are separate fields; setting one leaves the other
			// unchanged.
			get { return this.GetNullableDecimal(EinzelpreisFieldID); }
			
			set { this[EinzelpreisFieldID] = value; }
		}

		/// <summary>
		/// Gets the Einzelpreis field value, or a default value if null.
		/// </summary>
		/// <value>The Einzelpreis value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public decimal EinzelpreisValue
		{
			// A null price reads as 0 here, so a missing price and a free item look the same.
			get { return this.GetDecimal(EinzelpreisFieldID); }
		}

		/// <summary>
		/// Gets or sets the EinzelpreisAngebot field value.
		/// </summary>
		/// <value>The EinzelpreisAngebot value.</value>
		public decimal? EinzelpreisAngebot
		{
			get { return this.GetNullableDecimal(EinzelpreisAngebotFieldID); }
			
			set { this[EinzelpreisAngebotFieldID] = value; }
		}

		/// <summary>
		/// Gets the EinzelpreisAngebot field value, or a default value if null.
		/// </summary>
		/// <value>The EinzelpreisAngebot value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public decimal EinzelpreisAngebotValue
		{
			get { return this.GetDecimal(EinzelpreisAngebotFieldID); }
		}

		/// <summary>
		/// Gets or sets the ZeitRuesten field value.
		/// </summary>
		/// <value>The ZeitRuesten value.</value>
		public string ZeitRuesten
		{
			get { return this.GetNullableString(ZeitRuestenFieldID); }
			
			set { this[ZeitRuestenFieldID] = value; }
		}

		/// <summary>
		/// Gets the ZeitRuesten field value, or a default value if null.
		/// </summary>
		/// <value>The ZeitRuesten value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public string ZeitRuestenValue
		{
			get { return this.GetString(ZeitRuestenFieldID); }
		}

		/// <summary>
		/// Gets or sets the Timestamp field value.
		/// </summary>
		/// <value>The Timestamp value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public Byte[] Timestamp
		{
			// The Timestamp is kept as raw bytes and hidden from binding; it is carried with the
			// record and not meant for editing in the UI.
			get { return this.GetBytes(TimestampFieldID); }
			    
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region IEntityItem Members

		/// <summary>
		/// Gets the <see cref="Type"/> of this <see cref="IEntityItem"/> implementation.
		/// </summary>
		/// <value>Always returns <see cref="Type"/> for the typeof(<see cref="PpsKalkAngebotPosItem"/>).</value>
		/// <remarks>Used internally to simplify type comparison during data population.</remarks>
		public override Type EntityType
		{
			// Returns the concrete type so the adapter can match rows to this class when
			// populating.
			get { return typeof(PpsKalkAngebotPosItem); }
		}

		#endregion

		#region Static Fetch methods

		/// <summary>
		/// Creates a new PpsKalkAngebotPosItem instance and sets the Adapter reference
		/// of the instance to the specified adapter.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="angKalkId">The AngKalkId value.</param>
		/// <param name="angKalkPosId">The AngKalkPosId value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <returns>A new <see cref="PpsKalkAngebotPosItem"/> instance.</returns>
		public static PpsKalkAngebotPosItem Create(IEntityAdapter adapter, int angKalkId, int angKalkPosId, short mandant)
		{
			// Only the key fields are set; every other field starts empty until assigned.
			PpsKalkAngebotPosItem item = new PpsKalkAngebotPosItem(angKalkId, angKalkPosId, mandant);
			// The adapter is attached so later saves and loads of this item use the same context.
			item.Adapter = adapter; // Set context reference

			return item;
		}
		
		/// <summary>
		/// Fetches a PpsKalkAngebotPosItem instance from the database using the specified ID.
		/// </summary>
		/// <remarks>
		/// This method is typically used to compose client-side populate methods.
		/// </remarks>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="angKalkId">The AngKalkId value.</param>
		/// <param name="angKalkPosId">The AngKalkPosId value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <returns>The <see cref="PpsKalkAngebotPosItem"/> instance if found, otherwise <see langword="null"/>.</returns>
		public static PpsKalkAngebotPosItem Fetch(IEntityAdapter adapter, int angKalkId, int angKalkPosId, short mandant)
		{
			// Defaults to a normal read; pass true to the overload below to read through an
			// uncommitted snapshot.
			return PpsKalkAngebotPosItem.Fetch(adapter, angKalkId, angKalkPosId, mandant, false);
		}

		/// <summary>
		/// Fetches a PpsKalkAngebotPosItem instance from the database using the specified ID.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="angKalkId">The AngKalkId value.</param>
		/// <param name="angKalkPosId">The AngKalkPosId value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <param name="uncommittedSnapshot">Use uncommitted snapshot isolation</param> 
		/// <returns>The <see cref="PpsKalkAngebotPosItem"/> instance if found, otherwise <see langword="null"/>.</returns>
		public static PpsKalkAngebotPosItem Fetch(IEntityAdapter adapter, int angKalkId, int angKalkPosId, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// Set before the clauses are added so the whole query runs under the chosen isolation.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// All three key fields are added as clauses, so at most the one matching record is
			// expected.
			parameters.AddClauseParameter(AngKalkIdFieldID, angKalkId);
			parameters.AddClauseParameter(AngKalkPosIdFieldID, angKalkPosId);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return PpsKalkAngebotPosItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a PpsKalkAngebotPosItem instance from the database using the specified query parameters.
		/// </summary>
		/// <remarks>
		/// This method serves as a generic fetch method for all parameter-based fetches.
		/// </remarks>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="parameters">The <see cref="QueryParameterList"/> used to fetch the entity.</param>
		/// <returns>The <see cref="PpsKalkAngebotPosItem"/> instance if found, otherwise <see langword="null"/>.</returns>
		public static PpsKalkAngebotPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no record matches, so callers must check before use.
			return adapter.Fetch<PpsKalkAngebotPosItem>(parameters);
		}

		/// <summary>
		/// Deletes the PpsKalkAngebotPosItem entity from the database that has the specified ID.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="angKalkId">The AngKalkId value.</param>
		/// <param name="angKalkPosId">The AngKalkPosId value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <returns><see langword="true"/> if a instance was found and deleted, otherwise <see langword="false"/>.</returns>
		public static bool Delete(IEntityAdapter adapter, int angKalkId, int angKalkPosId, short mandant)
		{
			// A key-only item is built just to name the row to delete; its other fields stay empty
			// and are not loaded.
			PpsKalkAngebotPosItem item = new PpsKalkAngebotPosItem(angKalkId, angKalkPosId, mandant);
			// False means the delete did not succeed, which covers a missing record as well as a
			// failed delete.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion

		#region Override methods
		/// <summary>
		/// Provides custom data-binding implementation.
		/// </summary>
		/// <remarks>This method supports the infrastructure, and should not be called from source code.</remarks>
		/// <param name="childEntity">A <see cref="IEntityItem"/> in the domain to update.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
