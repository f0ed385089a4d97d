using System;
using System.ComponentModel;
using System.Data;


using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a data storage item for the PpsStatArtikel table.
	/// </summary>
	[
	Serializable()
	]
	public class PpsStatArtikelItem : EntityItem
	{
		/// <summary>
		/// Static field definition for the ID property.
		/// </summary>
		public const string IDFieldID = "ID";

		/// <summary>
		/// Static field definition for the Mandant property.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Static field definition for the Artikelnummer property.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";

		/// <summary>
		/// Static field definition for the AuspraegungID property.
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";

		/// <summary>
		/// Static field definition for the BelID property.
		/// </summary>
		public const string BelIDFieldID = "BelID";

		/// <summary>
		/// Static field definition for the BelPosID property.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";

		/// <summary>
		/// Static field definition for the Datum property.
		/// </summary>
		public const string DatumFieldID = "Datum";

		/// <summary>
		/// Static field definition for the Periode property.
		/// </summary>
		public const string PeriodeFieldID = "Periode";

		/// <summary>
		/// Static field definition for the Menge property.
		/// </summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		/// Static field definition for the RueckmeldungID property.
		/// </summary>
		public const string RueckmeldungIDFieldID = "RueckmeldungID";

		/// <summary>
		/// Static field definition for the Projekt property.
		/// </summary>
		public const string ProjektFieldID = "Projekt";

		/// <summary>
		/// Static field definition for the Kostentraeger property.
		/// </summary>
		public const string KostentraegerFieldID = "Kostentraeger";

		/// <summary>
		/// Static field definition for the Timestamp property.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance.
		/// </summary>
		public PpsStatArtikelItem()
		{
		}
		
		/// <summary>
		/// Initializes a new instance as a duplicate / clone of another instance.
		/// </summary>
		public PpsStatArtikelItem(PpsStatArtikelItem source) { this.Clone(source); }
		/// <summary>
		/// Gets or sets the ID data member.
		/// </summary>
		public System.Int32 ID
		{
			get { return this.GetInt32(PpsStatArtikelItem.IDFieldID); }
			set { this[PpsStatArtikelItem.IDFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Mandant data member.
		/// </summary>
		public System.Int16 Mandant
		{
			get { return this.GetInt16(PpsStatArtikelItem.MandantFieldID); }
			set { this[PpsStatArtikelItem.MandantFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Artikelnummer data member.
		/// </summary>
		public System.String Artikelnummer
		{
			// The nullable getter returns null for a database null, whereas ArtikelnummerValue
			// goes through GetString and is meant for binding, which cannot take null.
			get { return this.GetNullableString(PpsStatArtikelItem.ArtikelnummerFieldID); }
			set { this[PpsStatArtikelItem.ArtikelnummerFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the Artikelnummer data member.  For use in (complex) data binding scenarios only.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.String ArtikelnummerValue
		{
			get { return this.GetString(PpsStatArtikelItem.ArtikelnummerFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the AuspraegungID data member.
		/// </summary>
		public System.Nullable<System.Int32> AuspraegungID
		{
			// This is null when the article has no variant. AuspraegungIDValue gives a plain Int32
			// for binding instead of null.
			get { return this.GetNullableInt32(PpsStatArtikelItem.AuspraegungIDFieldID); }
			set { this[PpsStatArtikelItem.AuspraegungIDFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the AuspraegungID data member.  For use in (complex) data binding scenarios only.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.Int32 AuspraegungIDValue
		{
			get { return this.GetInt32(PpsStatArtikelItem.AuspraegungIDFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the BelID data member.
		/// </summary>
		public System.Int32 BelID
		{
			get { return this.GetInt32(PpsStatArtikelItem.BelIDFieldID); }
			set { this[PpsStatArtikelItem.BelIDFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the BelPosID data member.
		/// </summary>
		public System.Int32 BelPosID
		{
			get { return this.GetInt32(PpsStatArtikelItem.BelPosIDFieldID); }
			set { this[PpsStatArtikelItem.BelPosIDFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Datum data member.
		/// </summary>
		public System.DateTime Datum
		{
			get { return this.GetDateTime(PpsStatArtikelItem.DatumFieldID); }
			set { this[PpsStatArtikelItem.DatumFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Periode data member.
		/// </summary>
		public System.Int32 Periode
		{
			get { return this.GetInt32(PpsStatArtikelItem.PeriodeFieldID); }
			set { this[PpsStatArtikelItem.PeriodeFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Menge data member.
		/// </summary>
		public System.Nullable<System.Decimal> Menge
		{
			// This is null when no quantity is stored. Totals should use Menge.GetValueOrDefault()
			// or MengeValue and must not assume a value is present.
			get { return this.GetNullableDecimal(PpsStatArtikelItem.MengeFieldID); }
			set { this[PpsStatArtikelItem.MengeFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the Menge data member.  For use in (complex) data binding scenarios only.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.Decimal MengeValue
		{
			get { return this.GetDecimal(PpsStatArtikelItem.MengeFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the RueckmeldungID data member.
		/// </summary>
		public System.Nullable<System.Int32> RueckmeldungID
		{
			get { return this.GetNullableInt32(PpsStatArtikelItem.RueckmeldungIDFieldID); }
			set { this[PpsStatArtikelItem.RueckmeldungIDFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the RueckmeldungID data member.  For use in (complex) data binding scenarios only.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.Int32 RueckmeldungIDValue
		{
			get { return this.GetInt32(PpsStatArtikelItem.RueckmeldungIDFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the Projekt data member.
		/// </summary>
		public System.String Projekt
		{
			get { return this.GetNullableString(PpsStatArtikelItem.ProjektFieldID); }
			set { this[PpsStatArtikelItem.ProjektFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the Projekt data member.  For use in (complex) data binding scenarios only.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.String ProjektValue
		{
			get { return this.GetString(PpsStatArtikelItem.ProjektFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the Kostentraeger data member.
		/// </summary>
		public System.String Kostentraeger
		{
			get { return this.GetNullableString(PpsStatArtikelItem.KostentraegerFieldID); }
			set { this[PpsStatArtikelItem.KostentraegerFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the Kostentraeger data member.  For use in (complex) data binding scenarios only.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.String KostentraegerValue
		{
			get { return this.GetString(PpsStatArtikelItem.KostentraegerFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the Timestamp data member.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			// This is a row-version value kept for concurrency checks. It is hidden from binding
			// and should be carried along unchanged when saving.
			get { return this.GetBytes(PpsStatArtikelItem.TimestampFieldID); }
			set { this[PpsStatArtikelItem.TimestampFieldID] = value; }
		}
		
		/// <inheritdoc />
		public override System.Type EntityType
		{
			get { return typeof(PpsStatArtikelItem); }
		}

		/// <summary>
		/// Creates a new instance.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <returns>The created instance.</returns>
		public static PpsStatArtikelItem Create(IEntityAdapter adapter)
		{
			// No key is set here because ID is taken from the ID field alone. The caller must
			// assign ID before storing unless the database generates it.
			PpsStatArtikelItem item = new PpsStatArtikelItem();
			item.Adapter = adapter;
			return item;
		}

		/// <overloads>Fetches a new instance from the specified parameters.</overloads>
		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="iD">ID</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStatArtikelItem Fetch(IEntityAdapter adapter, System.Int32 iD)
		{
			return Fetch(adapter, iD, false);
		}

		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="iD">ID</param>
		/// <param name="uncommittedSnapshot">Indicates whether to fetch uncommitted data (fastest) or not (safest).</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStatArtikelItem Fetch(IEntityAdapter adapter, System.Int32 iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			// configure fetching
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// configure predicates
			parameters.AddClauseParameter(PpsStatArtikelItem.IDFieldID, iD);
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="parameters">The query parameters.</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStatArtikelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsStatArtikelItem>(parameters);
		}

		/// <summary>
		/// Deletes an instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="iD">ID</param>
		/// <returns>The result of the request (true means successful and false otherwise).</returns>
		public static bool Delete(IEntityAdapter adapter, System.Int32 iD)
		{
			// create fresh instance for deletion (when data already were fetched)
			PpsStatArtikelItem instance = new PpsStatArtikelItem();
			// Only ID is set, which is enough because ID is the sole key. Other fields stay empty
			// and do not take part in the delete.
			instance.ID = iD;

			// This returns false instead of throwing when the row is missing or the delete fails.
			return adapter.TryDelete(instance).IsSucceeded;
		}

		/// <summary>
		/// Declares special application logic to update data on parent entity (if exists).
		/// </summary>
		/// <param name="childEntity">The child entity whose changes must be reflected
		/// to parent entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

	}
}
