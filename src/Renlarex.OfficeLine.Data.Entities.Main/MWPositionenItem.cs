using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents the properties and data of an entity of the MWPositionenSet Entity.
	/// </summary>
	[Serializable]
	public class MWPositionenItem : EntityItem
	{
		#region Contructors
		/// <summary>
		/// Creates a new instance of the MWPositionenItem class.
		/// </summary>
		public MWPositionenItem() : base()
		{
		}

		/// <summary>
		/// Creates a new instance of the MWPositionenItem class. From the passed in primary key.
		/// </summary>
		/// <param name="tANMahnung">instance value of TANMahnung for this entity.</param>
		/// <param name="position">instance value of Position for this entity.</param>
		/// <param name="mandant">instance value of Mandant for this entity.</param>
		public MWPositionenItem(int tANMahnung, short position, short mandant)
		{
			// A line item is keyed by three parts: the letter's TANMahnung, its Position within
			// that letter, and Mandant.
			this.TANMahnung = tANMahnung;
			this.Position = position;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Sets a new independent instance of MWPositionenItem with a copy of the values from the passed in instance.
		/// </summary>
		public MWPositionenItem(MWPositionenItem source) : base()
		{
			// Unlike the letter, the copy keeps the whole source key, including Position, so it
			// must be given a new key before it is saved next to the source.
			this.Clone(source);
		}
		#endregion
	
		#region "Properties"
		#region TANMahnung
		/// <summary>
		///This property access to the instance value of TANMahnung.
		/// </summary>
		public int TANMahnung {
			get
			{
				return this.GetInt32(MWPositionenItem.TANMahnungFieldID);
			}
			set
			{
				this[MWPositionenItem.TANMahnungFieldID] = value;
			}
		}
		#endregion
		
		#region Position
		/// <summary>
		///This property access to the instance value of Position.
		/// </summary>
		public short Position {
			get
			{
				return this.GetInt16(MWPositionenItem.PositionFieldID);
			}
			set
			{
				this[MWPositionenItem.PositionFieldID] = value;
			}
		}
		#endregion
		
		#region Mandant
		/// <summary>
		///This property access to the instance value of Mandant.
		/// </summary>
		public short Mandant {
			get
			{
				return this.GetInt16(MWPositionenItem.MandantFieldID);
			}
			set
			{
				this[MWPositionenItem.MandantFieldID] = value;
			}
		}
		#endregion
		
		#region KtoKo
		/// <summary>
		///This property access to the instance value of KtoKo.
		/// </summary>
		public string KtoKo {
			get
			{
				return this.GetNullableString(MWPositionenItem.KtoKoFieldID);
			}
			set
			{
				this[MWPositionenItem.KtoKoFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of KtoKo.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string KtoKoValue {
			get
			{
				return this.GetString(MWPositionenItem.KtoKoFieldID);
			}
		}
		#endregion
		
		#region KtoArt
		/// <summary>
		///This property access to the instance value of KtoArt.
		/// </summary>
		public string KtoArt {
			get
			{
				// Read with GetString rather than a nullable getter, and there is no separate
				// Value property for this field.
				return this.GetString(MWPositionenItem.KtoArtFieldID);
			}
			set
			{
				this[MWPositionenItem.KtoArtFieldID] = value;
			}
		}
		#endregion
		
		#region Rechnungsbetrag
		/// <summary>
		///This property access to the instance value of Rechnungsbetrag.
		/// </summary>
		public decimal? Rechnungsbetrag {
			get
			{
				return this.GetNullableDecimal(MWPositionenItem.RechnungsbetragFieldID);
			}
			set
			{
				this[MWPositionenItem.RechnungsbetragFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of Rechnungsbetrag.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal RechnungsbetragValue {
			get
			{
				return this.GetDecimal(MWPositionenItem.RechnungsbetragFieldID);
			}
		}
		#endregion
		
		#region Zahlung
		/// <summary>
		///This property access to the instance value of Zahlung.
		/// </summary>
		public decimal? Zahlung {
			get
			{
				// Null means no payment was stored; ZahlungValue reads the same field as a plain
				// decimal.
				return this.GetNullableDecimal(MWPositionenItem.ZahlungFieldID);
			}
			set
			{
				this[MWPositionenItem.ZahlungFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of Zahlung.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal ZahlungValue {
			get
			{
				return this.GetDecimal(MWPositionenItem.ZahlungFieldID);
			}
		}
		#endregion
		
		#region Verzugszinsen
		/// <summary>
		///This property access to the instance value of Verzugszinsen.
		/// </summary>
		public decimal? Verzugszinsen {
			get
			{
				return this.GetNullableDecimal(MWPositionenItem.VerzugszinsenFieldID);
			}
			set
			{
				this[MWPositionenItem.VerzugszinsenFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of Verzugszinsen.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal VerzugszinsenValue {
			get
			{
				return this.GetDecimal(MWPositionenItem.VerzugszinsenFieldID);
			}
		}
		#endregion
		
		#region Mahnstufe
		/// <summary>
		///This property access to the instance value of Mahnstufe.
		/// </summary>
		public short? Mahnstufe {
			get
			{
				// A line item may have no Mahnstufe, unlike the letter, whose Mahnstufe is never
				// null.
				return this.GetNullableInt16(MWPositionenItem.MahnstufeFieldID);
			}
			set
			{
				this[MWPositionenItem.MahnstufeFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of Mahnstufe.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public short MahnstufeValue {
			get
			{
				return this.GetInt16(MWPositionenItem.MahnstufeFieldID);
			}
		}
		#endregion
		
		#region Faelligkeit
		/// <summary>
		///This property access to the instance value of Faelligkeit.
		/// </summary>
		public DateTime? Faelligkeit {
			get
			{
				// Null means no due date was stored; FaelligkeitValue reads the same field through
				// GetDateTime.
				return this.GetNullableDateTime(MWPositionenItem.FaelligkeitFieldID);
			}
			set
			{
				this[MWPositionenItem.FaelligkeitFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of Faelligkeit.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public DateTime FaelligkeitValue {
			get
			{
				return this.GetDateTime(MWPositionenItem.FaelligkeitFieldID);
			}
		}
		#endregion
		
		#region Zinstage
		/// <summary>
		///This property access to the instance value of Zinstage.
		/// </summary>
		public short? Zinstage {
			get
			{
				// Null means no interest days were stored, which is distinct from zero days.
				return this.GetNullableInt16(MWPositionenItem.ZinstageFieldID);
			}
			set
			{
				this[MWPositionenItem.ZinstageFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of Zinstage.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public short ZinstageValue {
			get
			{
				return this.GetInt16(MWPositionenItem.ZinstageFieldID);
			}
		}
		#endregion
		
		#region Belegdatum
		/// <summary>
		///This property access to the instance value of Belegdatum.
		/// </summary>
		public DateTime Belegdatum {
			get
			{
				// Read with GetDateTime, so the document date has no null form.
				return this.GetDateTime(MWPositionenItem.BelegdatumFieldID);
			}
			set
			{
				this[MWPositionenItem.BelegdatumFieldID] = value;
			}
		}
		#endregion
		
		#region Belegnummer
		/// <summary>
		///This property access to the instance value of Belegnummer.
		/// </summary>
		public string Belegnummer {
			get
			{
				return this.GetString(MWPositionenItem.BelegnummerFieldID);
			}
			set
			{
				this[MWPositionenItem.BelegnummerFieldID] = value;
			}
		}
		#endregion
		
		#region LetzteMahnungAlt
		/// <summary>
		///This property access to the instance value of LetzteMahnungAlt.
		/// </summary>
		public DateTime? LetzteMahnungAlt {
			get
			{
				// Null means no earlier dunning date was stored.
				return this.GetNullableDateTime(MWPositionenItem.LetzteMahnungAltFieldID);
			}
			set
			{
				this[MWPositionenItem.LetzteMahnungAltFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of LetzteMahnungAlt.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public DateTime LetzteMahnungAltValue {
			get
			{
				return this.GetDateTime(MWPositionenItem.LetzteMahnungAltFieldID);
			}
		}
		#endregion
		
		#region IstZahlung
		/// <summary>
		///This property access to the instance value of IstZahlung.
		/// </summary>
		public bool IstZahlung {
			get
			{
				// The field is stored as a short; any non-zero value, including -1, reads as true.
				return Convert.ToBoolean(this.GetInt16(MWPositionenItem.IstZahlungFieldID));
			}
			set
			{
				if (value)
				{
					// True is written as -1 and false as 0. Keep this mapping, because other
					// readers of the column may expect -1 for true.
					this[MWPositionenItem.IstZahlungFieldID] = (short)-1;
				}
				else
				{
					this[MWPositionenItem.IstZahlungFieldID] = (short)0;
				}
			}
		}
		#endregion
		
		#region Zusatzinformation
		/// <summary>
		///This property access to the instance value of Zusatzinformation.
		/// </summary>
		public string Zusatzinformation {
			get
			{
				return this.GetNullableString(MWPositionenItem.ZusatzinformationFieldID);
			}
			set
			{
				this[MWPositionenItem.ZusatzinformationFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of Zusatzinformation.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string ZusatzinformationValue {
			get
			{
				return this.GetString(MWPositionenItem.ZusatzinformationFieldID);
			}
		}
		#endregion
		
		#region Timestamp
		/// <summary>
		///This property access to the instance value of Timestamp.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public byte[] Timestamp {
			get
			{
				return this.GetBytes(MWPositionenItem.TimestampFieldID);
			}
			set
			{
				this[MWPositionenItem.TimestampFieldID] = value;
			}
		}
		#endregion
		#endregion
	
		#region "Methods"
	
		/// <summary>
		/// Returns the the type of this item.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof(Renlarex.OfficeLine.Data.Entities.Main.MWPositionenItem);
			}
		}
	
		#region "Static Methods"
		
		/// <summary>
		/// Creates a new instance of MWPositionenItem with the specified primary keys and 
		/// associates this instance with the data of the underlying data base.
		/// </summary>
		/// <param name="adapter">The underlying data base adapter.</param>
		/// <param name="tANMahnung">The value of TANMahnung for this entity.</param>
		/// <param name="position">The value of Position for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <returns>The newly created MWPositionenItem instance.</returns>
		public static MWPositionenItem Create(IEntityAdapter adapter, int tANMahnung, short position, short mandant)
		{
			// The item is only built in memory with its key and adapter; no database row exists
			// until it is saved.
			return new MWPositionenItem(tANMahnung, position, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Tries to load the specified primary keys and sets its members with all needed 
		/// entity data for the MWPositionenSet entity.
		/// </summary>
		/// <param name="adapter">The underlying data base adapter.</param>
		/// <param name="tANMahnung">The value of TANMahnung for this entity.</param>
		/// <param name="position">The value of Position for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <returns>The newly created and loaded MWPositionenItem instance.</returns>
		public static MWPositionenItem Fetch(IEntityAdapter adapter, int tANMahnung, short position, short mandant)
		{
			return MWPositionenItem.Fetch(adapter, tANMahnung, position, mandant, false);
		}

		/// <summary>
		/// Tries to load the specified primary keys and sets its members with all needed 
		/// entity data for the MWPositionenSet entity.
		/// </summary>
		/// <param name="adapter">The underlying data base adapter.</param>
		/// <param name="tANMahnung">The value of TANMahnung for this entity.</param>
		/// <param name="position">The value of Position for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <param name="uncommittedSnapshot">If this query should possibly include uncommitted new records.</param>
		/// <returns>The newly created and loaded MWPositionenItem instance.</returns>
		public static MWPositionenItem Fetch(IEntityAdapter adapter, int tANMahnung, short position, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameter = new QueryParameterList();
			parameter.UncommittedSnapshot = uncommittedSnapshot;
			parameter.AddClauseParameter(MWPositionenItem.TANMahnungFieldID, tANMahnung);
			parameter.AddClauseParameter(MWPositionenItem.PositionFieldID, position);
			parameter.AddClauseParameter(MWPositionenItem.MandantFieldID, mandant);
 			// All three key parts are added as clauses, so at most one line item can match.
 			return MWPositionenItem.Fetch(adapter, parameter);
 		}

		/// <summary>
		/// Tries to load the specified parameter and sets its members with all needed 
		/// entity data for the MWPositionenSet entity.
		/// </summary>
		/// <param name="adapter">The underlying data base adapter.</param>
		/// <param name="parameters">Query parameters object.</param>
		/// <returns>The newly created and loaded MWPositionenItem instance.</returns>
		public static MWPositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
 			return adapter.Fetch<MWPositionenItem>(parameters);
		}

		/// <summary>
		/// Tries to delete the entity with the specified primary keys from the underlying data base.
		/// </summary>
		/// <param name="adapter">The underlying data base adapter.</param>
		/// <param name="tANMahnung">The value of TANMahnung for this entity.</param>
		/// <param name="position">The value of Position for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <returns>True if operation succeeded, false otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, int tANMahnung, short position, short mandant)
		{
			// A bare item holding only the three key parts is enough for the delete.
			IEntityItem obsoleteItem = new MWPositionenItem(tANMahnung, position, mandant);
			// Returns false instead of throwing when the delete does not succeed.
			return adapter.TryDelete(obsoleteItem).IsSucceeded;
		}

		#endregion
		#region "Load and Getter Methods"

		#endregion

		#region "Constraints"
		/// <summary>
		/// Tells wether the specified entity represents a child in referential relationship.
		/// </summary>
		/// <param name="childEntity">Specified entity to proceed.</param>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}
			
		#endregion
		
		#endregion
		
		
		#region "Design-time members"
		
		#region Field-Identifier
		/// <summary>
		/// Identifier for field TANMahnung.
		/// </summary>
		public const string TANMahnungFieldID = "TANMahnung";

		/// <summary>
		/// Identifier for field Position.
		/// </summary>
		public const string PositionFieldID = "Position";

		/// <summary>
		/// Identifier for field Mandant.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Identifier for field KtoKo.
		/// </summary>
		public const string KtoKoFieldID = "KtoKo";

		/// <summary>
		/// Identifier for field KtoArt.
		/// </summary>
		public const string KtoArtFieldID = "KtoArt";

		/// <summary>
		/// Identifier for field Rechnungsbetrag.
		/// </summary>
		public const string RechnungsbetragFieldID = "Rechnungsbetrag";

		/// <summary>
		/// Identifier for field Zahlung.
		/// </summary>
		public const string ZahlungFieldID = "Zahlung";

		/// <summary>
		/// Identifier for field Verzugszinsen.
		/// </summary>
		public const string VerzugszinsenFieldID = "Verzugszinsen";

		/// <summary>
		/// Identifier for field Mahnstufe.
		/// </summary>
		public const string MahnstufeFieldID = "Mahnstufe";

		/// <summary>
		/// Identifier for field Faelligkeit.
		/// </summary>
		public const string FaelligkeitFieldID = "Faelligkeit";

		/// <summary>
		/// Identifier for field Zinstage.
		/// </summary>
		public const string ZinstageFieldID = "Zinstage";

		/// <summary>
		/// Identifier for field Belegdatum.
		/// </summary>
		public const string BelegdatumFieldID = "Belegdatum";

		/// <summary>
		/// Identifier for field Belegnummer.
		/// </summary>
		public const string BelegnummerFieldID = "Belegnummer";

		/// <summary>
		/// Identifier for field LetzteMahnungAlt.
		/// </summary>
		public const string LetzteMahnungAltFieldID = "LetzteMahnungAlt";

		/// <summary>
		/// Identifier for field IstZahlung.
		/// </summary>
		public const string IstZahlungFieldID = "IstZahlung";

		/// <summary>
		/// Identifier for field Zusatzinformation.
		/// </summary>
		public const string ZusatzinformationFieldID = "Zusatzinformation";

		/// <summary>
		/// Identifier for field Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#endregion
	}

	/// <summary>
	/// This class represents a set of specific entities of the MWPositionenSet Entity.
	/// </summary>
	[Serializable]
	public class MWPositionenSet : EntitySet<MWPositionenItem>
	{
		#region Contructors
		/// <summary>
		/// Creates a new instance of the MWPositionenSet class.
		/// </summary>
		public MWPositionenSet() : base()
		{
		}
		#endregion
	
		#region "Methods"
	
		/// <summary>
		/// Returns the the type of this items in this set.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof(Renlarex.OfficeLine.Data.Entities.Main.MWPositionenItem);
			}
		}
		
		#region "Static Methods"
	
		/// <summary>
		/// Creates a set of MWPositionenSet entities.
		/// </summary>
		/// <param name="adapter">Specified DataAdapter for data access.</param>
		/// <param name="mandant">Filter value.</param>
		/// <returns>A set of all requested entities.</returns>
		public static MWPositionenSet Fetch(IEntityAdapter adapter, short mandant) {
			return MWPositionenSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Creates a set of MWPositionenSet entities.
		/// </summary>
		/// <param name="adapter">Specified DataAdapter for data access.</param>
		/// <param name="mandant">Filter value.</param>
		/// <param name="uncommittedSnapshot">If this query should possibly include uncommitted new records.</param>
		/// <returns>A set of all requested entities.</returns>
		public static MWPositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameter = new QueryParameterList() ;
			parameter.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on Mandant alone, so this returns the line items of every letter of that
			// client.
			parameter.AddClauseParameter(MWPositionenItem.MandantFieldID, mandant);
			return MWPositionenSet.Fetch(adapter, parameter);
		}

		/// <summary>
		/// Creates a set of MWPositionenSet entities.
		/// </summary>
		/// <param name="adapter">Specified DataAdapter for data access.</param>
		/// <param name="parameters">Query parameters object.</param>
		/// <returns>A set of all requested entities.</returns>
		public static MWPositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
 			return adapter.Fetch<MWPositionenSet>(parameters);
		}

		/// <summary>
		/// Tries to find an item of the set by its properties.
		/// </summary>
		/// <param name="tANMahnung">The value of TANMahnung for this entity.</param>
		/// <param name="position">The value of Position for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <returns>The requested item or null (if no match was found).</returns>
		public MWPositionenItem FindItem(int tANMahnung, short position, short mandant)
		{
			PredicatePropertyCollection parameter = new PredicatePropertyCollection();
			parameter.AddEquals(MWPositionenItem.TANMahnungFieldID, tANMahnung);
			parameter.AddEquals(MWPositionenItem.PositionFieldID, position);
			parameter.AddEquals(MWPositionenItem.MandantFieldID, mandant);
			// Searches only the items already loaded in this set; it returns null when nothing
			// matches.
			return base.FindFirst(parameter);
		}

		/// <summary>
		/// Creates a set of all MWPositionenSet entities that belong to the specified dunning letter.
		/// </summary>
		/// <param name="adapter">Specified DataAdapter for data access.</param>
		/// <param name="tANMahnung">The value of TANMahnung for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <param name="uncommittedSnapshot">If this query should possibly include uncommitted new records.</param>
		/// <returns>The set of entity items that match the submitted parameter.</returns>
		public static MWPositionenSet Fetch(IEntityAdapter adapter, int tANMahnung, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameter = new QueryParameterList();
			parameter.UncommittedSnapshot = uncommittedSnapshot;
			// Loads all positions of one letter. The literal names must match the FieldID
			// constants, and this is the overload that GetRelatedMWPositionen calls.
			parameter.AddClauseParameter("TANMahnung", tANMahnung);
			parameter.AddClauseParameter("Mandant", mandant);
			return MWPositionenSet.Fetch(adapter, parameter);
		}
	
		#endregion
		
		
		#endregion
	}
}
