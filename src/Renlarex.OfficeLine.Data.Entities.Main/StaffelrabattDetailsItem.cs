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
	/// Represents a single <see cref="StaffelrabattDetailsSet"/> entity.
	/// </summary>
	[Serializable]
	public class StaffelrabattDetailsItem : EntityItem
	{	
		#region constructors

		/// <summary>
		/// Creates a new entity item with default values.
		/// </summary>
		public StaffelrabattDetailsItem() : base()
		{
		}
	
		/// <summary>
		/// Creates a new entity item with the given key values.
		/// </summary>
		/// <param name="rabattID">Initial value of the RabattID property.</param>
		/// <param name="abWert">Initial value of the AbWert property.</param>
		/// <param name="mandant">Initial value of the Mandant property.</param>
		public StaffelrabattDetailsItem(int rabattID, decimal abWert, short mandant) : base()
		{
			// The three assignments together form the composite key. AbWert is a decimal key part,
			// so a tier differing only in scale or rounding is a different row.
			RabattID = rabattID;
			AbWert = abWert;
			Mandant = mandant;
		}
		
		/// <summary>
		/// Creates a new entity item as a copy of the given item.
		/// </summary>
		public StaffelrabattDetailsItem(StaffelrabattDetailsItem source) : base()
		{
			// The copy takes all field values from the source, key and Timestamp included. Change
			// the key before saving a copy as a new row.
			this.Clone(source);
		}
		
		#endregion
	
		#region item properties
	
		/// <summary>Represents the entity property RabattID.</summary>
		public const string RabattIDFieldID = "RabattID";
	
		/// <summary>
		/// Gets or sets the value of entity property RabattID.
		/// </summary>
		public int RabattID
		{
			get { return GetInt32(RabattIDFieldID); }
			set { this[RabattIDFieldID] = value; }
		}
	
		/// <summary>Represents the entity property AbWert.</summary>
		public const string AbWertFieldID = "AbWert";
	
		/// <summary>
		/// Gets or sets the value of entity property AbWert.
		/// </summary>
		public decimal AbWert
		{
			// AbWert is part of the key. Changing it on a loaded item changes which row the item
			// refers to.
			get { return GetDecimal(AbWertFieldID); }
			set { this[AbWertFieldID] = value; }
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

		/// <summary>Represents the entity property Rabattsatz.</summary>
		public const string RabattsatzFieldID = "Rabattsatz";
	
		/// <summary>
		/// Gets or sets the value of entity property Rabattsatz.
		/// </summary>
		public decimal? Rabattsatz
		{
			// Null means no discount rate is stored for this tier, which is different from a rate
			// of zero.
			get { return GetNullableDecimal(RabattsatzFieldID); }
			set { this[RabattsatzFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of entity property Rabattsatz as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal RabattsatzValue
		{
			// This is for callers that need a plain decimal. The value it yields for a null rate
			// comes from the base class, so test Rabattsatz when null matters.
			get { return GetDecimal(RabattsatzFieldID); }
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
			// Timestamp is kept out of data binding, so a bound UI never overwrites it. Copy it
			// unchanged to keep the concurrency value the adapter saved with.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
	
		#endregion
	
		/// <summary>
		/// Gets the type of the entity item (<see cref="StaffelrabattDetailsItem"/>).
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof(StaffelrabattDetailsItem);
			}
		}
	
		#region static fetch methods
	
		/// <summary>
		/// Creates an empty entity based on composite primary key fields and returns it.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used
		/// to create the entity </param>
		/// <param name="rabattID">Primary key field StaffelrabattDetails.RabattID</param> 
		/// <param name="abWert">Primary key field StaffelrabattDetails.AbWert</param> 
		/// <param name="mandant">Primary key field StaffelrabattDetails.Mandant</param> 
		/// <returns>Returns the new entity</returns>
		public static StaffelrabattDetailsItem Create(
			IEntityAdapter adapter,
			int rabattID, decimal abWert, short mandant
			)
		{
			StaffelrabattDetailsItem item = new StaffelrabattDetailsItem(rabattID, abWert, mandant);
			// Only the key fields are set here. Other fields keep their defaults until they are
			// assigned, and the adapter is attached so the item can be saved later.
			item.Adapter = adapter; 
			return item;
		}
	
		/// <summary>
		/// Runs a query that uniquely identifies an entity based on composite 
		/// primary key fields and returns the given entity.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="rabattID">Primary key field StaffelrabattDetails.RabattID</param> 
		/// <param name="abWert">Primary key field StaffelrabattDetails.AbWert</param> 
		/// <param name="mandant">Primary key field StaffelrabattDetails.Mandant</param> 
		/// <returns>Returns an entity populated by the entity query</returns>
		public static StaffelrabattDetailsItem Fetch(
			IEntityAdapter adapter,
			int rabattID, decimal abWert, short mandant
			)
		{
			// Defaults to reading committed data only.
			return Fetch(adapter, rabattID, abWert, mandant, false);
		}

		/// <summary>
		/// Runs a query that uniquely identifies an entity based on composite 
		/// primary key fields and returns the given entity.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="rabattID">Primary key field StaffelrabattDetails.RabattID</param>
		/// <param name="abWert">Primary key field StaffelrabattDetails.AbWert</param>
		/// <param name="mandant">Primary key field StaffelrabattDetails.Mandant</param>
		/// <param name="uncommittedSnapshot">Indicates if the fetch operation is executed with uncommitted snapshots.</param>
		/// <returns>Returns an entity populated by the entity query</returns>
		public static StaffelrabattDetailsItem Fetch(
			IEntityAdapter adapter, int rabattID, decimal abWert, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(RabattIDFieldID, rabattID);
			parameters.AddClauseParameter(AbWertFieldID, abWert);
			// All three key parts are required. Leaving any one out would turn this single-row
			// lookup into a query that can match several tiers.
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Runs a parameterized query to find an entity 
		/// based on the given <see cref="QueryParameterList"/> object.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="parameters">Defines the <see cref="QueryParameterList"/> object with the query parameters.</param>
		/// <returns>Returns an entity populated by the entity query.</returns>
		public static StaffelrabattDetailsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What is returned when no row matches is decided by the adapter.
			return adapter.Fetch<StaffelrabattDetailsItem>(parameters);
		}
		#endregion
		
		#region static delete methods
	
		/// <summary>
		/// Deletes an entity item using the given composite primary key fields.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> 
		/// object used to run the delete operation
		/// and update its state which is set to detached on success.</param>
		/// <param name="rabattID">Primary key field StaffelrabattDetails.RabattID</param> 
		/// <param name="abWert">Primary key field StaffelrabattDetails.AbWert</param> 
		/// <param name="mandant">Primary key field StaffelrabattDetails.Mandant</param> 
		/// <returns>
		/// Returns <c>true</c> on success
		/// </returns>
		public static bool Delete(
			IEntityAdapter adapter,
			int rabattID, decimal abWert, short mandant
			)
		{
			// A new item carrying only the key is enough to identify the row to delete. It is
			// never attached to the adapter, so nothing else on it is read.
			StaffelrabattDetailsItem item = new StaffelrabattDetailsItem(rabattID, abWert, mandant);
			// A failed delete returns false instead of throwing, so callers must check the result.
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
