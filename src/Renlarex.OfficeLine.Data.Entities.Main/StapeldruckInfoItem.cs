using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Item Class

	/// <summary>
	/// Represents a single <see cref="StapeldruckInfoSet"/> entity.
	/// </summary>
	[Serializable]
	public class StapeldruckInfoItem : EntityItem
	{	
		#region constructors

		/// <summary>
		/// Creates a new entity item with default values.
		/// </summary>
		public StapeldruckInfoItem() : base()
		{
		}
	
		/// <summary>
		/// Creates a new entity item with the given key values.
		/// </summary>
		/// <param name="stapelkennung">Initial value of the Stapelkennung property.</param>
		/// <param name="mandant">Initial value of the Mandant property.</param>
		/// <param name="belID">Initial value of the BelID property.</param>
		/// <param name="typ">Initial value of the Typ property.</param>
		public StapeldruckInfoItem(string stapelkennung, short mandant, int belID, short typ) : base()
		{
			// The four values together form the composite key. An empty Stapelkennung is a
			// distinct key value and is not the same as a missing one.
			Stapelkennung = stapelkennung;
			Mandant = mandant;
			BelID = belID;
			Typ = typ;
		}
		
		/// <summary>
		/// Creates a new entity item as a copy of the given item.
		/// </summary>
		public StapeldruckInfoItem(StapeldruckInfoItem source) : base()
		{
			// The copy takes all field values from the source, key and Timestamp included.
			this.Clone(source);
		}
		
		#endregion
	
		#region item properties
	
		/// <summary>Represents the entity property Stapelkennung.</summary>
		public const string StapelkennungFieldID = "Stapelkennung";
	
		/// <summary>
		/// Gets or sets the value of entity property Stapelkennung.
		/// </summary>
		public string Stapelkennung
		{
			get { return GetString(StapelkennungFieldID); }
			set { this[StapelkennungFieldID] = value; }
		}

		/// <summary>Represents the entity property Stapeldatum.</summary>
		public const string StapeldatumFieldID = "Stapeldatum";
	
		/// <summary>
		/// Gets or sets the value of entity property Stapeldatum.
		/// </summary>
		public DateTime? Stapeldatum
		{
			// Null means no batch date is set.
			get { return GetNullableDateTime(StapeldatumFieldID); }
			set { this[StapeldatumFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of entity property Stapeldatum as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime StapeldatumValue
		{
			// The value it yields for a null date comes from the base class. Test Stapeldatum
			// first when null matters.
			get { return GetDateTime(StapeldatumFieldID); }
		}
	
		/// <summary>Represents the entity property Mandant.</summary>
		public const string MandantFieldID = "Mandant";
	
		/// <summary>
		/// Gets or sets the value of entity property Mandant.
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
	
		/// <summary>Represents the entity property BelID.</summary>
		public const string BelIDFieldID = "BelID";
	
		/// <summary>
		/// Gets or sets the value of entity property BelID.
		/// </summary>
		public int BelID
		{
			get { return GetInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}
	
		/// <summary>Represents the entity property Typ.</summary>
		public const string TypFieldID = "Typ";
	
		/// <summary>
		/// Gets or sets the value of entity property Typ.
		/// </summary>
		public short Typ
		{
			get { return GetInt16(TypFieldID); }
			set { this[TypFieldID] = value; }
		}
	
		/// <summary>Represents the entity property MitSumme.</summary>
		public const string MitSummeFieldID = "MitSumme";
	
		/// <summary>
		/// Gets or sets the value of entity property MitSumme.
		/// </summary>
		public bool MitSumme
		{
			// Any nonzero stored value reads as true, not only the -1 this setter writes.
			get { return Convert.ToBoolean(GetInt16(MitSummeFieldID)); }
			// True is stored as -1 and false as 0. Keep that encoding, because other readers of
			// the column may expect -1.
			set { this[MitSummeFieldID] = value == true ? (short) -1 : (short) 0 ; }
		}
	
		/// <summary>Represents the entity property Timestamp.</summary>
		public const string TimestampFieldID = "Timestamp";
	
		/// <summary>
		/// Gets or sets the value of entity property Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp is kept out of data binding, so a bound UI never overwrites it.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
	
		#endregion
	
		/// <summary>
		/// Gets the type of the entity item (<see cref="StapeldruckInfoItem"/>).
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof(StapeldruckInfoItem);
			}
		}
	
		#region static fetch methods
	
		/// <summary>
		/// Creates an empty entity based on composite primary key fields and returns it.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used
		/// to create the entity </param>
		/// <param name="stapelkennung">Primary key field StapeldruckInfo.Stapelkennung</param> 
		/// <param name="mandant">Primary key field StapeldruckInfo.Mandant</param> 
		/// <param name="belID">Primary key field StapeldruckInfo.BelID</param> 
		/// <param name="typ">Primary key field StapeldruckInfo.Typ</param> 
		/// <returns>Returns the new entity</returns>
		public static StapeldruckInfoItem Create(
			IEntityAdapter adapter,
			string stapelkennung, short mandant, int belID, short typ
			)
		{
			StapeldruckInfoItem item = new StapeldruckInfoItem(stapelkennung, mandant, belID, typ);
			// Only the key fields are set here. MitSumme and Stapeldatum keep their defaults until
			// they are assigned.
			item.Adapter = adapter; 
			return item;
		}
	
		/// <summary>
		/// Runs a query that uniquely identifies an entity based on composite 
		/// primary key fields and returns the given entity.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="stapelkennung">Primary key field StapeldruckInfo.Stapelkennung</param> 
		/// <param name="mandant">Primary key field StapeldruckInfo.Mandant</param> 
		/// <param name="belID">Primary key field StapeldruckInfo.BelID</param> 
		/// <param name="typ">Primary key field StapeldruckInfo.Typ</param> 
		/// <returns>Returns an entity populated by the entity query</returns>
		public static StapeldruckInfoItem Fetch(
			IEntityAdapter adapter,
			string stapelkennung, short mandant, int belID, short typ
			)
		{
			// Defaults to reading committed data only.
			return Fetch(adapter, stapelkennung, mandant, belID, typ, false);
		}

		/// <summary>
		/// Runs a query that uniquely identifies an entity based on composite 
		/// primary key fields and returns the given entity.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="stapelkennung">Primary key field StapeldruckInfo.Stapelkennung</param>
		/// <param name="mandant">Primary key field StapeldruckInfo.Mandant</param>
		/// <param name="belID">Primary key field StapeldruckInfo.BelID</param>
		/// <param name="typ">Primary key field StapeldruckInfo.Typ</param>
		/// <param name="uncommittedSnapshot">Indicates if the fetch operation is executed with uncommitted snapshots.</param>
		/// <returns>Returns an entity populated by the entity query</returns>
		public static StapeldruckInfoItem Fetch(
			IEntityAdapter adapter, string stapelkennung, short mandant, int belID, short typ, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(StapelkennungFieldID, stapelkennung);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(BelIDFieldID, belID);
			// All four key parts are required to identify one document within a batch.
			parameters.AddClauseParameter(TypFieldID, typ);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Runs a parameterized query to find an entity 
		/// based on the given <see cref="QueryParameterList"/> object.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="parameters">Defines the <see cref="QueryParameterList"/> object with the query parameters.</param>
		/// <returns>Returns an entity populated by the entity query.</returns>
		public static StapeldruckInfoItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What is returned when no row matches is decided by the adapter.
			return adapter.Fetch<StapeldruckInfoItem>(parameters);
		}
		#endregion
		
		#region static delete methods
	
		/// <summary>
		/// Deletes an entity item using the given composite primary key fields.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> 
		/// object used to run the delete operation
		/// and update its state which is set to detached on success.</param>
		/// <param name="stapelkennung">Primary key field StapeldruckInfo.Stapelkennung</param> 
		/// <param name="mandant">Primary key field StapeldruckInfo.Mandant</param> 
		/// <param name="belID">Primary key field StapeldruckInfo.BelID</param> 
		/// <param name="typ">Primary key field StapeldruckInfo.Typ</param> 
		/// <returns>
		/// Returns <c>true</c> on success
		/// </returns>
		public static bool Delete(
			IEntityAdapter adapter,
			string stapelkennung, short mandant, int belID, short typ
			)
		{
			// The key-only item is never attached to the adapter and is used just to identify the
			// row.
			StapeldruckInfoItem item = new StapeldruckInfoItem(stapelkennung, mandant, belID, typ);
			// A failed delete returns false instead of throwing.
			return adapter.TryDelete(item).IsSucceeded; 
		}
		#endregion	

		#region worker methods

		/// <summary>
		/// Empty override; this entity has no constrained data to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion

	}
	#endregion

}

#pragma warning restore 1591
