using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region TempPpsPrintFaKopfItem
	/// <summary>
	/// Represents a type specific <see cref="EntityItem">data entity</see> for the <see cref="TempPpsPrintFaKopfItem"/> entity.
	/// </summary>
	[Serializable]
	public class TempPpsPrintFaKopfItem: EntityItem
	{
		#region Constant declarations
		/// <summary>
		/// Database field identifier for field Mandant.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Database field identifier for field ConnID.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		/// <summary>
		/// Database field identifier for field BelID.
		/// </summary>
		public const string BelIDFieldID = "BelID";
		/// <summary>
		/// Database field identifier for field Position.
		/// </summary>
		public const string PositionFieldID = "Position";
		/// <summary>
		/// Database field identifier for field Verursacher.
		/// </summary>
		public const string VerursacherFieldID = "Verursacher";
		/// <summary>
		/// Database field identifier for field Projektnummer.
		/// </summary>
		public const string ProjektnummerFieldID = "Projektnummer";
		/// <summary>
		/// Database field identifier for field Artikelnummer.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		/// <summary>
		/// Database field identifier for field Matchcode.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";
		/// <summary>
		/// Database field identifier for field Bezeichnung1.
		/// </summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		/// <summary>
		/// Database field identifier for field Bezeichnung2.
		/// </summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		/// <summary>
		/// Database field identifier for field Memo.
		/// </summary>
		public const string MemoFieldID = "Memo";
		/// <summary>
		/// Database field identifier for field Zeichnungsnummer.
		/// </summary>
		public const string ZeichnungsnummerFieldID = "Zeichnungsnummer";
		/// <summary>
		/// Database field identifier for field Sollmenge.
		/// </summary>
		public const string SollmengeFieldID = "Sollmenge";
		/// <summary>
		/// Database field identifier for field Fertigungmenge.
		/// </summary>
		public const string FertigungmengeFieldID = "Fertigungmenge";
		/// <summary>
		/// Database field identifier for field Istmenge.
		/// </summary>
		public const string IstmengeFieldID = "Istmenge";
		/// <summary>
		/// Database field identifier for field Sollstarttermin.
		/// </summary>
		public const string SollstartterminFieldID = "Sollstarttermin";
		/// <summary>
		/// Database field identifier for field Sollendtermin.
		/// </summary>
		public const string SollendterminFieldID = "Sollendtermin";
		/// <summary>
		/// Database field identifier for field Fertigungsart.
		/// </summary>
		public const string FertigungsartFieldID = "Fertigungsart";
		/// <summary>
		/// Database field identifier for field Lagermengeneinheit.
		/// </summary>
		public const string LagermengeneinheitFieldID = "Lagermengeneinheit";
		/// <summary>
		/// Database field identifier for field Gewicht.
		/// </summary>
		public const string GewichtFieldID = "Gewicht";
		/// <summary>
		/// Database field identifier for field Gewichtseinheit.
		/// </summary>
		public const string GewichtseinheitFieldID = "Gewichtseinheit";
		/// <summary>
		/// Database field identifier for field AuspraegungID.
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";
		/// <summary>
		/// Database field identifier for field Langtext.
		/// </summary>
		public const string LangtextFieldID = "Langtext";
		/// <summary>
		/// Database field identifier for field Zusatztext.
		/// </summary>
		public const string ZusatztextFieldID = "Zusatztext";
		/// <summary>
		/// Database field identifier for field ArtikelVariantenBezeichnungKopf.
		/// </summary>
		public const string ArtikelVariantenBezeichnungKopfFieldID = "ArtikelVariantenBezeichnungKopf";
		/// <summary>
		/// Database field identifier for field Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors and destructor
		/// <summary>
		/// Initializes a new instance of <see cref="TempPpsPrintFaKopfItem"/> class.
		/// </summary>
		public TempPpsPrintFaKopfItem(): base()
		{
		}

		/// <summary>
		/// Initializes a new instance of <see cref="TempPpsPrintFaKopfItem"/> class.
		/// </summary>
		/// <param name="mandant">Specify value for column Mandant.</param>
		/// <param name="connID">Specify value for column ConnID.</param>
		/// <param name="position">Specify value for column Position.</param>
		public TempPpsPrintFaKopfItem(short mandant, int connID, short position): this()
		{
			// Mandant, ConnID and Position together form the key that Fetch, Delete and FindItem
			// match on, so all three must be set before the item is passed to the adapter.
			Mandant = mandant;
			ConnID = connID;
			Position = position;
		}

		/// <summary>
		/// Initializes a new instance of <see cref="TempPpsPrintFaKopfItem"/> class as a clone
		/// of the source instance.
		/// </summary>
		public TempPpsPrintFaKopfItem(TempPpsPrintFaKopfItem source): base()
		{
			// Clone copies field values from the source into this instance. It goes through base()
			// and not this(), so no key fields are assigned first.
			Clone(source);
		}
		#endregion

		#region Public properties
		/// <summary>
		/// Gets or sets the value of field Mandant.
		/// </summary>
		public short Mandant
		{
			// Mandant is not nullable here, unlike BelID, because it is part of the key and is
			// always given to the keyed constructor.
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of field ConnID.
		/// </summary>
		public int ConnID
		{
			// ConnID is an Int32 while Mandant and Position are Int16. Any caller building its own
			// QueryParameterList should pass values of the same types.
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of field BelID.
		/// </summary>
		public int? BelID
		{
			// The nullable getter lets callers tell an unset BelID apart from zero, which
			// BelIDValue cannot do.
			get { return GetNullableInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field BelID.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int BelIDValue
		{
			// BelIDValue is for binding controls that need a non-nullable int. It uses GetInt32
			// rather than the nullable read, so code that must detect a missing BelID should use
			// BelID instead.
			get { return GetInt32(BelIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Position.
		/// </summary>
		public short Position
		{
			// Position is a short, so one ConnID under a Mandant can address at most 32767
			// positive positions.
			get { return GetInt16(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of field Verursacher.
		/// </summary>
		public string Verursacher
		{
			// The writable property returns null for a missing value, while VerursacherValue goes
			// through GetString. Code that must tell empty from missing should read this property.
			get { return GetNullableString(VerursacherFieldID); }
			set { this[VerursacherFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Verursacher.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VerursacherValue
		{
			// This follows the same pattern as every other ...Value property: it is read-only,
			// hidden from binding and not shown in designers.
			get { return GetString(VerursacherFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Projektnummer.
		/// </summary>
		public string Projektnummer
		{
			get { return GetNullableString(ProjektnummerFieldID); }
			set { this[ProjektnummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Projektnummer.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ProjektnummerValue
		{
			get { return GetString(ProjektnummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Artikelnummer.
		/// </summary>
		public string Artikelnummer
		{
			get { return GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Artikelnummer.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ArtikelnummerValue
		{
			get { return GetString(ArtikelnummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Matchcode.
		/// </summary>
		public string Matchcode
		{
			get { return GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Matchcode.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MatchcodeValue
		{
			get { return GetString(MatchcodeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Bezeichnung1.
		/// </summary>
		public string Bezeichnung1
		{
			get { return GetNullableString(Bezeichnung1FieldID); }
			set { this[Bezeichnung1FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Bezeichnung1.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Bezeichnung1Value
		{
			get { return GetString(Bezeichnung1FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Bezeichnung2.
		/// </summary>
		public string Bezeichnung2
		{
			get { return GetNullableString(Bezeichnung2FieldID); }
			set { this[Bezeichnung2FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Bezeichnung2.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Bezeichnung2Value
		{
			get { return GetString(Bezeichnung2FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Memo.
		/// </summary>
		public string Memo
		{
			get { return GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Memo.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MemoValue
		{
			get { return GetString(MemoFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Zeichnungsnummer.
		/// </summary>
		public string Zeichnungsnummer
		{
			get { return GetNullableString(ZeichnungsnummerFieldID); }
			set { this[ZeichnungsnummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Zeichnungsnummer.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ZeichnungsnummerValue
		{
			get { return GetString(ZeichnungsnummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Sollmenge.
		/// </summary>
		public decimal? Sollmenge
		{
			// Sollmenge, Fertigungmenge and Istmenge are kept as three separate nullable decimals,
			// and no relation between them is enforced here.
			get { return GetNullableDecimal(SollmengeFieldID); }
			set { this[SollmengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Sollmenge.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SollmengeValue
		{
			// Binding controls read this through GetDecimal and not the nullable getter. Use
			// Sollmenge when a missing quantity must stay distinct.
			get { return GetDecimal(SollmengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Fertigungmenge.
		/// </summary>
		public decimal? Fertigungmenge
		{
			get { return GetNullableDecimal(FertigungmengeFieldID); }
			set { this[FertigungmengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Fertigungmenge.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal FertigungmengeValue
		{
			get { return GetDecimal(FertigungmengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Istmenge.
		/// </summary>
		public decimal? Istmenge
		{
			get { return GetNullableDecimal(IstmengeFieldID); }
			set { this[IstmengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Istmenge.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal IstmengeValue
		{
			get { return GetDecimal(IstmengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Sollstarttermin.
		/// </summary>
		public DateTime? Sollstarttermin
		{
			// Sollstarttermin and Sollendtermin are stored independently, and this class does not
			// check that the start falls before the end.
			get { return GetNullableDateTime(SollstartterminFieldID); }
			set { this[SollstartterminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Sollstarttermin.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime SollstartterminValue
		{
			// Reads through GetDateTime for binding. Use Sollstarttermin to detect that no date is
			// set.
			get { return GetDateTime(SollstartterminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Sollendtermin.
		/// </summary>
		public DateTime? Sollendtermin
		{
			get { return GetNullableDateTime(SollendterminFieldID); }
			set { this[SollendterminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Sollendtermin.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime SollendterminValue
		{
			get { return GetDateTime(SollendterminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Fertigungsart.
		/// </summary>
		public string Fertigungsart
		{
			get { return GetNullableString(FertigungsartFieldID); }
			set { this[FertigungsartFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Fertigungsart.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string FertigungsartValue
		{
			get { return GetString(FertigungsartFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Lagermengeneinheit.
		/// </summary>
		public string Lagermengeneinheit
		{
			get { return GetNullableString(LagermengeneinheitFieldID); }
			set { this[LagermengeneinheitFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Lagermengeneinheit.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LagermengeneinheitValue
		{
			get { return GetString(LagermengeneinheitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Gewicht.
		/// </summary>
		public decimal? Gewicht
		{
			get { return GetNullableDecimal(GewichtFieldID); }
			set { this[GewichtFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Gewicht.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal GewichtValue
		{
			get { return GetDecimal(GewichtFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Gewichtseinheit.
		/// </summary>
		public string Gewichtseinheit
		{
			get { return GetNullableString(GewichtseinheitFieldID); }
			set { this[GewichtseinheitFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Gewichtseinheit.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string GewichtseinheitValue
		{
			get { return GetString(GewichtseinheitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field AuspraegungID.
		/// </summary>
		public int? AuspraegungID
		{
			// AuspraegungID is nullable, and a missing value is only distinguishable through this
			// property, not through AuspraegungIDValue.
			get { return GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field AuspraegungID.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int AuspraegungIDValue
		{
			get { return GetInt32(AuspraegungIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Langtext.
		/// </summary>
		public string Langtext
		{
			get { return GetNullableString(LangtextFieldID); }
			set { this[LangtextFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Langtext.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LangtextValue
		{
			get { return GetString(LangtextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Zusatztext.
		/// </summary>
		public string Zusatztext
		{
			get { return GetNullableString(ZusatztextFieldID); }
			set { this[ZusatztextFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field Zusatztext.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ZusatztextValue
		{
			get { return GetString(ZusatztextFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field ArtikelVariantenBezeichnungKopf.
		/// </summary>
		public string ArtikelVariantenBezeichnungKopf
		{
			get { return GetNullableString(ArtikelVariantenBezeichnungKopfFieldID); }
			set { this[ArtikelVariantenBezeichnungKopfFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of field ArtikelVariantenBezeichnungKopf.
		/// </summary>
		/// <remarks>
		/// This method is intended to be used by value controllers for data binding.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ArtikelVariantenBezeichnungKopfValue
		{
			get { return GetString(ArtikelVariantenBezeichnungKopfFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of field Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// The byte array is returned and stored as given, with no copy made in this class. It
			// is hidden from binding and designers like the ...Value properties.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion

		#region EntityItem member overrides
		/// <summary>
		/// Gets the type of entity this item belongs to.
		/// </summary>
		public override Type EntityType
		{
			// EntityType must name this class so the adapter maps the item to its own table. The
			// set's EntityType returns the same type.
			get { return typeof(TempPpsPrintFaKopfItem); }
		}
		#endregion

		#region Static methods
		/// <summary>
		/// Creates new (empty) <see cref="TempPpsPrintFaKopfItem"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter instance to bind the created new instance to.</param>
		/// <param name="mandant">Specify value for column Mandant.</param>
		/// <param name="connID">Specify value for column ConnID.</param>
		/// <param name="position">Specify value for column Position.</param>
		/// <returns>The created entity.</returns>
		public static TempPpsPrintFaKopfItem Create(IEntityAdapter adapter, short mandant, int connID, short position)
		{
			// The item is only bound to the adapter, and nothing is written until the caller saves
			// it through the adapter. The object initializer sets Adapter after the keyed
			// constructor has assigned the key.
			return new TempPpsPrintFaKopfItem(mandant, connID, position) {Adapter = adapter};
		}

		/// <summary>
		/// This method has the same effect as calling the <see cref="Fetch(IEntityAdapter,short,int,short,bool)"/>
		/// method with <i>uncommittedSnapshot</i> set to <b>false</b>.
		/// </summary>
		public static TempPpsPrintFaKopfItem Fetch(IEntityAdapter adapter, short mandant, int connID, short position)
		{
			// By default this reads without the uncommitted snapshot, so it does not see other
			// connections' uncommitted rows.
			return Fetch(adapter, mandant, connID, position, false);
		}

		/// <summary>
		/// Fetches existing single entity..
		/// </summary>
		/// <param name="adapter">The entity adapter instance to be used.</param>
		/// <param name="mandant">The value identifying required entity.</param>
		/// <param name="connID">The value identifying required entity.</param>
		/// <param name="position">The value identifying required entity.</param>
		/// <param name="uncommittedSnapshot">Specify <b>true</b> for uncommitted infrequent read, unrepeatable read or phantom may occur (nolock).</param>
		/// <returns>Instance of entity fetched from database.</returns>
		public static TempPpsPrintFaKopfItem Fetch(IEntityAdapter adapter, short mandant, int connID, short position, bool uncommittedSnapshot)
		{
			// A fresh parameter list is built for each call so that clause parameters from earlier
			// fetches are never carried over.
			QueryParameterList parameters = new QueryParameterList();
			// When true, the read may return dirty, non-repeatable or phantom rows, as the
			// parameter description warns.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key fields are added as clause parameters, so at most the one row with
			// that key is targeted.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(PositionFieldID, position);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches single entity according to the conditions defined in the query parameter list.
		/// </summary>
		/// <param name="adapter">The entity adapter instance to be used.</param>
		/// <param name="parameters">Query parameters specifying the conditions to be evaluated while fetching the entity.</param>
		/// <returns>Instance of entity fetched from database.</returns>
		public static TempPpsPrintFaKopfItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What comes back for no match or several matches is decided by the adapter, not here.
			return adapter.Fetch<TempPpsPrintFaKopfItem>(parameters);
		}

		/// <summary>
		/// Deletes single entity having the specified unique field values.
		/// </summary>
		/// <param name="adapter">The entity adapter instance to be used.</param>
		/// <param name="mandant">The value identifying entity to be deleted.</param>
		/// <param name="connID">The value identifying entity to be deleted.</param>
		/// <param name="position">The value identifying entity to be deleted.</param>
		/// <returns>True if the required entity was found and deleted, false otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, short mandant, int connID, short position)
		{
			// A fresh, unbound instance carrying only the key is enough for the delete. No fetch
			// happens first, so the row's other fields and Timestamp are never loaded.
			TempPpsPrintFaKopfItem item = new TempPpsPrintFaKopfItem(mandant, connID, position);
			// The adapter call reports failure through IsSucceeded, so a missing row yields false
			// rather than an exception from this method.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion

		#region Overridden protected methods
		/// <summary>
		/// The override is empty, so this entity passes nothing down to child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
	#endregion
}
