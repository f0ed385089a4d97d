using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents a business entity of type TempPpsFfBeistellmaterialItem.
	/// </summary>
	[Serializable]
	public class TempPpsFfBeistellmaterialItem : EntityItem
	{
		/// <summary>
		/// Each constant is the field and column name the base item and query clauses use; changing
		/// one breaks reads, writes and filters on that field.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string BeistellIDFieldID = "BeistellID";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string MengeFieldID = "Menge";
		public const string BestellnummerFieldID = "Bestellnummer";
		public const string BelIDFaFieldID = "BelIDFa";
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Initializes a new instance of the TempPpsFfBeistellmaterialItem class.
		/// </summary>
		public TempPpsFfBeistellmaterialItem() 
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the TempPpsFfBeistellmaterialItem 
		/// class using key values.
		/// </summary>
		public TempPpsFfBeistellmaterialItem(int connID, int beistellID) 
		{
			// This table's key is ConnID and BeistellID only, with no Mandant, so company
			// separation is not part of its key.
			this.ConnID = connID;
			this.BeistellID = beistellID;
		}
		
		/// <summary>
		/// Initializes a new instance of the TempPpsFfBeistellmaterialItem 
		/// class by copying another instance.
		/// </summary>
		public TempPpsFfBeistellmaterialItem(TempPpsFfBeistellmaterialItem source) 
		{
			// Clone copies the values of the source item into this new instance.
			Clone(source);
		}
		
		/// <summary>
		/// Gets or sets the value of ConnID.
		/// </summary>
		public int ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of BeistellID.
		/// </summary>
		public int BeistellID
		{
			get { return GetInt32(BeistellIDFieldID); }
			set { this[BeistellIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of Artikelnummer.
		/// </summary>
		public string Artikelnummer
		{
			get { return GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Artikelnummer, without testing for <see langword="null"/> value.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ArtikelnummerValue
		{
			get { return GetString(ArtikelnummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of AuspraegungID.
		/// </summary>
		public int? AuspraegungID
		{
			// AuspraegungID and BelIDFa are nullable ints; the Value forms go through GetInt32
			// instead of the nullable getter.
			get { return GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of AuspraegungID, without testing for <see langword="null"/> value.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int AuspraegungIDValue
		{
			get { return GetInt32(AuspraegungIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Menge.
		/// </summary>
		public decimal? Menge
		{
			// Here Menge is a nullable decimal, unlike the string Menge of the feasibility list,
			// so values are not interchangeable between the two tables without conversion.
			get { return GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Menge, without testing for <see langword="null"/> value.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeValue
		{
			get { return GetDecimal(MengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Bestellnummer.
		/// </summary>
		public string Bestellnummer
		{
			get { return GetNullableString(BestellnummerFieldID); }
			set { this[BestellnummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Bestellnummer, without testing for <see langword="null"/> value.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BestellnummerValue
		{
			get { return GetString(BestellnummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of BelIDFa.
		/// </summary>
		public int? BelIDFa
		{
			get { return GetNullableInt32(BelIDFaFieldID); }
			set { this[BelIDFaFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of BelIDFa, without testing for <see langword="null"/> value.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int BelIDFaValue
		{
			get { return GetInt32(BelIDFaFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Timestamp.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[]  Timestamp
		{
			// Timestamp is hidden from binding and should keep the value last read for the row.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the dynamic type of this entity item.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempPpsFfBeistellmaterialItem); }
		}
		
		#region Static Methods
		
		/// <summary>
		/// Create a new instance of <see cref="TempPpsFfBeistellmaterialItem"/> using primary key values.
		/// </summary>
		public static TempPpsFfBeistellmaterialItem Create(IEntityAdapter adapter,  int connID,  int beistellID)
		{
			// Create only builds an unsaved item tied to the adapter.
			return new TempPpsFfBeistellmaterialItem(connID, beistellID) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch a single instance of <see cref="TempPpsFfBeistellmaterialItem"/> using primary key values.
		/// </summary>
		public static TempPpsFfBeistellmaterialItem Fetch(IEntityAdapter adapter,  int connID,  int beistellID)
		{
			return Fetch(adapter, connID, beistellID, false);
		}
		/// <summary>
		/// Fetch a single instance of <see cref="TempPpsFfBeistellmaterialItem"/> using primary key values.
		/// </summary>
		public static TempPpsFfBeistellmaterialItem Fetch(IEntityAdapter adapter,  int connID,  int beistellID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter(TempPpsFfBeistellmaterialItem.ConnIDFieldID, connID);
			// Both key parts are added so the fetch aims at one row.
			parameters.AddClauseParameter(TempPpsFfBeistellmaterialItem.BeistellIDFieldID, beistellID);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetch a single instance of <see cref="TempPpsFfBeistellmaterialItem"/>.
		/// </summary>
		public static TempPpsFfBeistellmaterialItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsFfBeistellmaterialItem>(parameters);
		}

		/// <summary>
		/// Delete an instance of <see cref="TempPpsFfBeistellmaterialItem"/> using primary key values.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter,  int connID,  int beistellID)
		{
			TempPpsFfBeistellmaterialItem entity = new TempPpsFfBeistellmaterialItem(connID, beistellID);
			// A failed delete gives false; the caller has to check it.
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion Static Methods
		/// <summary />
		protected override void UpdateConstrainedData(IEntityItem childEntity) 
		{
		}

	}
	
	/// <summary />
	[Serializable]
	public class TempPpsFfBeistellmaterialSet : EntitySet<TempPpsFfBeistellmaterialItem>
	{
		/// <summary>
		/// Initializes a new instance of the TempPpsFfBeistellmaterialSet class.
		/// </summary>
		public TempPpsFfBeistellmaterialSet() 
		{
		}
		/// <summary>
		/// Gets the dynamic type of the set's underlying entity items.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempPpsFfBeistellmaterialItem); }
		}
		#region Static Methods
		
		/// <summary>
		/// Fetch an instance of <see cref="TempPpsFfBeistellmaterialSet"/>.
		/// </summary>
		public static TempPpsFfBeistellmaterialSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}
		/// <summary>
		/// Fetch an instance of <see cref="TempPpsFfBeistellmaterialSet"/>.
		/// </summary>
		public static TempPpsFfBeistellmaterialSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameter is added, so this fetch returns every row of the table, across
			// all connections.
			QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetch an instance of <see cref="TempPpsFfBeistellmaterialSet"/>.
		/// </summary>
		public static TempPpsFfBeistellmaterialSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsFfBeistellmaterialSet>(parameters);
		}
		#endregion Static Methods
		
		/// <summary>
		/// Find a typed entity item using key values.
		/// </summary>
		public TempPpsFfBeistellmaterialItem FindItem(int connID, int beistellID)
		{
			PredicatePropertyCollection keys = new PredicatePropertyCollection();
			// The lookup runs only over the items loaded in this set and returns the first match.
			keys.AddEquals(TempPpsFfBeistellmaterialItem.ConnIDFieldID, connID);
			keys.AddEquals(TempPpsFfBeistellmaterialItem.BeistellIDFieldID, beistellID);
			return this.FindFirst(keys);
		}
	}
}
