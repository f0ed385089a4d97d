using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region TempAnlagenAfAMinMaxItem
	/// <summary>
	/// Represents a record of the 'TempAnlagenAfAMinMax' table.
	/// </summary>
	[Serializable()]
	public class TempAnlagenAfAMinMaxItem : EntityItem
	{
		#region Fields
		/// <summary>
		/// The field ConnID.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";

		/// <summary>
		/// The field Anlage.
		/// </summary>
		public const string AnlageFieldID = "Anlage";

		/// <summary>
		/// The field MinPlanAfA.
		/// </summary>
		public const string MinPlanAfAFieldID = "MinPlanAfA";

		/// <summary>
		/// The field PlanAfA.
		/// </summary>
		public const string PlanAfAFieldID = "PlanAfA";

		/// <summary>
		/// The field MaxPlanAfA.
		/// </summary>
		public const string MaxPlanAfAFieldID = "MaxPlanAfA";

		/// <summary>
		/// The field MinSonderAfA.
		/// </summary>
		public const string MinSonderAfAFieldID = "MinSonderAfA";

		/// <summary>
		/// The field SonderAfA.
		/// </summary>
		public const string SonderAfAFieldID = "SonderAfA";

		/// <summary>
		/// The field MaxSonderAfA.
		/// </summary>
		public const string MaxSonderAfAFieldID = "MaxSonderAfA";

		/// <summary>
		/// The field Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion
		
		#region Constructors
		/// <summary>
		/// Initializes a new instance of TempAnlagenAfAMinMaxItem.
		/// </summary>
		public TempAnlagenAfAMinMaxItem() : base()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of TempAnlagenAfAMinMaxItem.
		/// </summary>
		/// <param name="connID">The ConnID value.</param>
		/// <param name="anlage">The Anlage value.</param>
		public TempAnlagenAfAMinMaxItem(Int32 connID, String anlage) : base()
		{
			// ConnID and Anlage are the whole key of this table, so a record built this way can be
			// fetched or deleted straight away.
			this.ConnID = connID;
			this.Anlage = anlage;
		}
		
		/// <summary>
		/// Clones the specified source.
		/// </summary>
		/// <param name="source">The source.</param>
		public TempAnlagenAfAMinMaxItem(TempAnlagenAfAMinMaxItem source) 
		{
			// Copies every field, key and limits alike, from the source.
			Clone(source);
		}
		#endregion
		
		#region Properties
		/// <summary>
		/// Gets or sets ConnID corresponding to field ConnID.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to int32.</exception>
		public Int32 ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets Anlage corresponding to field Anlage.
		/// </summary>
		public String Anlage
		{
			get { return GetString(AnlageFieldID); }
			set { this[AnlageFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets MinPlanAfA corresponding to field MinPlanAfA.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to decimal.</exception>
		public Decimal? MinPlanAfA
		{
			// The Min, plain and Max columns are stored independently; nothing here checks that
			// the minimum is at most the value or the value at most the maximum.
			get { return GetNullableDecimal(MinPlanAfAFieldID); }
			set { this[MinPlanAfAFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of MinPlanAfA corresponding to field MinPlanAfA.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal MinPlanAfAValue
		{
			// Reads with the non-nullable getter; use MinPlanAfA when the column may be empty.
			get { return GetDecimal(MinPlanAfAFieldID); }
		}

		/// <summary>
		/// Gets or sets PlanAfA corresponding to field PlanAfA.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to decimal.</exception>
		public Decimal? PlanAfA
		{
			get { return GetNullableDecimal(PlanAfAFieldID); }
			set { this[PlanAfAFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of PlanAfA corresponding to field PlanAfA.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal PlanAfAValue
		{
			get { return GetDecimal(PlanAfAFieldID); }
		}

		/// <summary>
		/// Gets or sets MaxPlanAfA corresponding to field MaxPlanAfA.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to decimal.</exception>
		public Decimal? MaxPlanAfA
		{
			get { return GetNullableDecimal(MaxPlanAfAFieldID); }
			set { this[MaxPlanAfAFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of MaxPlanAfA corresponding to field MaxPlanAfA.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal MaxPlanAfAValue
		{
			get { return GetDecimal(MaxPlanAfAFieldID); }
		}

		/// <summary>
		/// Gets or sets MinSonderAfA corresponding to field MinSonderAfA.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to decimal.</exception>
		public Decimal? MinSonderAfA
		{
			get { return GetNullableDecimal(MinSonderAfAFieldID); }
			set { this[MinSonderAfAFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of MinSonderAfA corresponding to field MinSonderAfA.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal MinSonderAfAValue
		{
			get { return GetDecimal(MinSonderAfAFieldID); }
		}

		/// <summary>
		/// Gets or sets SonderAfA corresponding to field SonderAfA.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to decimal.</exception>
		public Decimal? SonderAfA
		{
			// SonderAfA follows the same Min, value and Max pattern as PlanAfA, with the same lack
			// of range checks.
			get { return GetNullableDecimal(SonderAfAFieldID); }
			set { this[SonderAfAFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of SonderAfA corresponding to field SonderAfA.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal SonderAfAValue
		{
			get { return GetDecimal(SonderAfAFieldID); }
		}

		/// <summary>
		/// Gets or sets MaxSonderAfA corresponding to field MaxSonderAfA.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to decimal.</exception>
		public Decimal? MaxSonderAfA
		{
			get { return GetNullableDecimal(MaxSonderAfAFieldID); }
			set { this[MaxSonderAfAFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of MaxSonderAfA corresponding to field MaxSonderAfA.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal MaxSonderAfAValue
		{
			get { return GetDecimal(MaxSonderAfAFieldID); }
		}

		/// <summary>
		/// Gets or sets Timestamp corresponding to field Timestamp.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			// Hidden row version that the adapter uses on writes.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		
		/// <summary>
		/// Gets the data type the current item instance represents.
		/// </summary>
		/// <returns>The entity type.</returns>
		public override Type EntityType
		{
			get { return typeof (TempAnlagenAfAMinMaxItem); }
		}
		#endregion
		
		#region Static methods
		/// <summary>
		/// Creates a new <see cref="TempAnlagenAfAMinMaxItem"/> object attached to the specified entity adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="connID">The ConnID value.</param>
		/// <param name="anlage">The Anlage value.</param>
		/// <returns>The newly created record.</returns>
		public static TempAnlagenAfAMinMaxItem Create(IEntityAdapter adapter, Int32 connID, String anlage)
		{
			TempAnlagenAfAMinMaxItem entity;
			// Binds a new record keyed by ConnID and Anlage to the adapter; nothing is stored yet.
			entity = new TempAnlagenAfAMinMaxItem(connID, anlage);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Creates a <see cref="TempAnlagenAfAMinMaxItem"/> object that represents a record 
		/// of the 'TempAnlagenAfAMinMax' table with the specified characteristics.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="connID">The ConnID value used to identify the record to be fetched.</param>
		/// <param name="anlage">The Anlage value used to identify the record to be fetched.</param>
		/// <returns>The record corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="RecordNotFoundException">If the record could not be found.</exception>
		public static TempAnlagenAfAMinMaxItem Fetch(IEntityAdapter adapter, Int32 connID, String anlage)
		{
			return Fetch(adapter, connID, anlage, false);
		}

		/// <summary>
		/// Creates a <see cref="TempAnlagenAfAMinMaxItem"/> object that represents a record 
		/// of the 'TempAnlagenAfAMinMax' table with the specified characteristics.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="connID">The ConnID value used to identify the record to be fetched.</param>
		/// <param name="anlage">The Anlage value used to identify the record to be fetched.</param>
		/// <param name="uncommittedSnapshot">'true' for read access to uncommitted records only (dirty-read), 'false' otherwise.</param>
		/// <returns>The record corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="RecordNotFoundException">If the record could not be found.</exception>
		public static TempAnlagenAfAMinMaxItem Fetch(IEntityAdapter adapter, Int32 connID, String anlage, bool uncommittedSnapshot)
		{
			QueryParameterList parameters;
			parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key parts must match exactly or the fetch throws RecordNotFoundException.
			parameters.AddClauseParameter(TempAnlagenAfAMinMaxItem.ConnIDFieldID, connID);
			parameters.AddClauseParameter(TempAnlagenAfAMinMaxItem.AnlageFieldID, anlage);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Creates a <see cref="TempAnlagenAfAMinMaxItem"/> object that represents a record 
		/// of the 'TempAnlagenAfAMinMax' table with the specified characteristics.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="parameters">Defines query parameters.</param>
		/// <returns>The record corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="ArgumentException">If parameters is 'null'.</exception>
		/// <exception cref="RecordNotFoundException">If the record could not be found.</exception>
		public static TempAnlagenAfAMinMaxItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempAnlagenAfAMinMaxItem>(parameters);
		}

		/// <summary>
		/// Deletes a record from the 'TempAnlagenAfAMinMax' table that corresponds to the specified arguments.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="connID">The ConnID value used to identify the record to be deleted.</param>
		/// <param name="anlage">The Anlage value used to identify the record to be deleted.</param>
		/// <returns>'true' if the record was found and could be deleted, 'false' otherwise.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		public static bool Delete(IEntityAdapter adapter, Int32 connID, String anlage)
		{
			TempAnlagenAfAMinMaxItem entity;
			// The key constructor already fills the whole key, so unlike the other Delete methods
			// no ID is set.
			entity = new TempAnlagenAfAMinMaxItem(connID, anlage);
			// Gives false when no row has this key.
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion 

		#region Provisional methods
		/// <summary>
		/// Updates constrained rkeys of all subordinate entities.
		/// </summary>
		/// <param name="childEntity">The subordinate entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
		
	}
	#endregion
}
