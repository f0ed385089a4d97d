using System;
using System.ComponentModel;
using System.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region KommissionierungItem

	/// <summary>
	/// Represents the entity object for a record in the 'Kommissionierung' table.
	/// </summary>
	[Serializable]
	public class KommissionierungItem : EntityItem
	{
		/// <summary>
		/// Identifier for the 'Kommissionier-ID' column.
		/// </summary>
		public const string KommissionierIDFieldID = "KommissionierID";

		/// <summary>
		/// Identifier for the 'Mandant' column.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Identifier for the 'Bel-Pos-ID' column.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";

		/// <summary>
		/// Identifier for the 'BelPosSt-ID' column.
		/// </summary>
		public const string BelPosStIDFieldID = "BelPosStID";

		/// <summary>
		/// Identifier for the 'Bel-ID' column.
		/// </summary>
		public const string BelIDFieldID = "BelID";

		/// <summary>
		/// Identifier for the 'Vor-Pos-ID' column.
		/// </summary>
		public const string VorPosIDFieldID = "VorPosID";

		/// <summary>
		/// Identifier for the 'Vor-ID' column.
		/// </summary>
		public const string VorIDFieldID = "VorID";

		/// <summary>
		/// Identifier for the 'Menge B. zu Picken' column.
		/// </summary>
		public const string MengeBasisZuPickenFieldID = "MengeBasisZuPicken";

		/// <summary>
		/// Identifier for the 'Menge B. gepickt' column.
		/// </summary>
		public const string MengeBasisGepicktFieldID = "MengeBasisGepickt";

		/// <summary>
		/// Identifier for the 'Menge B. geliefert' column.
		/// </summary>
		public const string MengeBasisGeliefertFieldID = "MengeBasisGeliefert";

		/// <summary>
		/// Identifier for the 'Timestamp' column.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the KommissionierungItem class.
		/// </summary>
		public KommissionierungItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the KommissionierungItem class.
		/// </summary>
		/// <param name="kommissionierID"></param>
		/// <param name="mandant"></param>
		public KommissionierungItem(int kommissionierID, short mandant)
		{
			// Both key columns are set here, which is all Create and Delete need to address one
			// record; other columns stay unset until assigned.
			this.KommissionierID = kommissionierID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the KommissionierungItem class.
		/// </summary>
		/// <param name="source">The object to be copied.</param>
		public KommissionierungItem(KommissionierungItem source)
		{
			// Copying every column also copies the key, so the key ID is reset to zero below and
			// the copy does not claim the source record's identity.
			this.Clone(source);
			// Only KommissionierID is cleared; Mandant keeps the source value, so the copy stays
			// in the same company.
			this.KommissionierID = 0;
		}


		/// <summary>
		/// Gets or sets the value of the 'Kommissionier-ID' column.
		/// </summary>
		public int KommissionierID
		{
			get { return this.GetInt32(KommissionierIDFieldID); }
			set { this[KommissionierIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Mandant' column.
		/// </summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the 'Bel-Pos-ID' column.
		/// </summary>
		public int? BelPosID
		{
			get { return this.GetNullableInt32(BelPosIDFieldID); }
			set { this[BelPosIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Bel-Pos-ID' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int BelPosIDValue
		{
			// Unlike BelPosID, this never yields null: an unset column comes back as the column
			// default, so callers cannot tell "not set" from the default value.
			get { return this.GetInt32(BelPosIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'BelPosSt-ID' column.
		/// </summary>
		public int? BelPosStID
		{
			get { return this.GetNullableInt32(BelPosStIDFieldID); }
			set { this[BelPosStIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'BelPosSt-ID' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int BelPosStIDValue
		{
			get { return this.GetInt32(BelPosStIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Bel-ID' column.
		/// </summary>
		public int? BelID
		{
			get { return this.GetNullableInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Bel-ID' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int BelIDValue
		{
			get { return this.GetInt32(BelIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Vor-Pos-ID' column.
		/// </summary>
		public int? VorPosID
		{
			get { return this.GetNullableInt32(VorPosIDFieldID); }
			set { this[VorPosIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Vor-Pos-ID' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int VorPosIDValue
		{
			get { return this.GetInt32(VorPosIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Vor-ID' column.
		/// </summary>
		public int? VorID
		{
			get { return this.GetNullableInt32(VorIDFieldID); }
			set { this[VorIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Vor-ID' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int VorIDValue
		{
			get { return this.GetInt32(VorIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Menge B. zu Picken' column.
		/// </summary>
		public decimal? MengeBasisZuPicken
		{
			// Null means the quantity to pick was never set; use MengeBasisZuPickenValue where a
			// plain number is needed and null should read as the default.
			get { return this.GetNullableDecimal(MengeBasisZuPickenFieldID); }
			set { this[MengeBasisZuPickenFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Menge B. zu Picken' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeBasisZuPickenValue
		{
			// Arithmetic on pick quantities should use these Value getters or handle null first,
			// since a nullable decimal plus null gives null.
			get { return this.GetDecimal(MengeBasisZuPickenFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Menge B. gepickt' column.
		/// </summary>
		public decimal? MengeBasisGepickt
		{
			get { return this.GetNullableDecimal(MengeBasisGepicktFieldID); }
			set { this[MengeBasisGepicktFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Menge B. gepickt' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeBasisGepicktValue
		{
			get { return this.GetDecimal(MengeBasisGepicktFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Menge B. geliefert' column.
		/// </summary>
		public decimal? MengeBasisGeliefert
		{
			get { return this.GetNullableDecimal(MengeBasisGeliefertFieldID); }
			set { this[MengeBasisGeliefertFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the 'Menge B. geliefert' column or, if the value is not set, the default value of the column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeBasisGeliefertValue
		{
			get { return this.GetDecimal(MengeBasisGeliefertFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the 'Timestamp' column.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the exact type of the <see cref="EntityItem"/> instance. 
		/// </summary>
		public override Type EntityType
		{
			get { return typeof (KommissionierungItem); }
		}


		/// <summary>
		/// Gets the TabellePicklistenPos objects related to this item as a collection. 
		/// </summary>
		/// <remarks>
		/// Exceptions:
		///  <see cref="OfficeLine.Entities.Consistency.ForeignKeyConstraintException"/> is thrown when setting this 
		///  property to a value that is not consistent with the data in the database.
		/// </remarks>
		[TypeContained(typeof(PicklistenPosItem))]
		public PicklistenPosSet RelatedPicklistenPos
		{
			get
			{
				// The related set is cached in the container under this name, so the database is
				// read only on the first access and later calls return the same set.
				PicklistenPosSet relatedEntities = (PicklistenPosSet) Container.GetChild("RelatedPicklistenPos");
				if (relatedEntities == null)
				{
					// After the first load the cached set does not refresh; to re-read from the
					// database, call GetRelatedPicklistenPos directly.
					relatedEntities = this.GetRelatedPicklistenPos();
					// Setting Parent lets items added to the set be handled through this item, for
					// example by getting their key columns from UpdateConstrainedData.
					relatedEntities.Parent = this;
					Container.AddChild("RelatedPicklistenPos", relatedEntities);
				}
				return (relatedEntities);
			}
		}


		/// <summary>
		/// Returns a new KommissionierungItem instance with the specified key(s), bound to the adapter.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>        
		/// <param name="kommissionierID"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		/// <remarks>
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KommissionierungItem Create(IEntityAdapter adapter, int kommissionierID, short mandant)
		{
			// The item is bound to the adapter but not read from or written to the database here;
			// only the two key columns are set.
			return new KommissionierungItem(kommissionierID, mandant)
			{Adapter = adapter};
		}

		/// <summary>
		/// Returns a new KommissionierungItem instance filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="kommissionierID"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		/// <remarks>
		/// Returns a new and empty KommissionierungItem instance if no record was found using the 
		/// key(s) specified.
		///
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KommissionierungItem Fetch(IEntityAdapter adapter, int kommissionierID, short mandant)
		{
			// Defaults to reading without an uncommitted snapshot; use the four-argument overload
			// to change that.
			return Fetch(adapter, kommissionierID, mandant, false);
		}	/// <summary>
		/// Returns a new KommissionierungItem instance filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="kommissionierID"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		/// <remarks>
		/// Returns a new and empty KommissionierungItem instance if no record was found using the 
		/// key(s) specified.
		///
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KommissionierungItem Fetch(IEntityAdapter adapter, int kommissionierID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key columns go into the clause, so the result can match at most one record per
			// company.
			parameters.AddClauseParameter(KommissionierIDFieldID, kommissionierID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Returns a new KommissionierungItem instance filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="parameters">A collection of query parameters used for selecting data.</param>
		/// <returns></returns>
		/// <remarks>
		/// Returns a new and empty KommissionierungItem instance if no record was found using the 
		/// key(s) specified.
		///
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ForeignKeyConstraintException"/> is thrown when setting  
		///  properties.
		/// </remarks>
		public static KommissionierungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KommissionierungItem>(parameters);
		}

		/// <summary>
		/// Deletes a single KommissionierungItem instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to delete the entity instance.</param>
		/// <param name="kommissionierID"></param>
		/// <param name="mandant"></param>
		/// Exceptions:
		///  <see cref="Renlarex.OfficeLine.Data.Constraints.ConstraintException"/> is thrown when setting
		///  properties.
		/// </remarks>
		public static bool Delete(IEntityAdapter adapter, int kommissionierID, short mandant)
		{
			// A throwaway item holding only the key is enough for the delete; no fetch happens
			// first.
			KommissionierungItem item = new KommissionierungItem(kommissionierID, mandant);
			var result = adapter.TryDelete(item);
			// Failure is reported as false rather than thrown, so callers must check the result.
			return result.IsSucceeded;
		}


		/// <summary>
		/// Returns a new KommissionierungPicklistenPosSet filled with this item's related TabellePicklistenPos entities.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Main.PicklistenPosSet GetRelatedPicklistenPos()
		{
			// A new item has no saved record yet, so no child rows can exist; an empty set is
			// returned without a database call.
			if (this.State == EntityDataState.New)
			{
				return new PicklistenPosSet();
			}
			// The children are looked up by both key columns of this item, so a change to
			// KommissionierID or Mandant before this call changes which rows come back.
			return PicklistenPosSet.FetchByKommissionierung(this.Adapter , this.KommissionierID , this.Mandant, false);
		}


		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
       		// Other child types are ignored; only pick-list positions get this item's key copied
       		// into their foreign-key columns.
       		if (childEntity is PicklistenPosItem)
			{	
				((PicklistenPosItem) childEntity).KommissionierID = this.KommissionierID;
				((PicklistenPosItem) childEntity).Mandant = this.Mandant;
			}
		}
	}
	#endregion KommissionierungItem

	#region KommissionierungSet

	/// <summary>
	/// Represents a typed collection of <see cref="KommissionierungItem"/> objects.
	/// </summary>
	[Serializable]
	public class KommissionierungSet : EntitySet<KommissionierungItem>
	{
		/// <summary>
		/// Initializes a new instance of the KommissionierungSet class.
		/// </summary>
		public KommissionierungSet()
		{
		}


		/// <summary>
		/// Gets the exact type of all items of this entity collection. 
		/// </summary>
		public override Type EntityType
		{
			get { return typeof (KommissionierungItem); }
		}

		/// <summary>
		/// Returns a new KommissionierungSet filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="mandant">A value for the 'Mandant' column.</param>
		/// <returns>Returns a new and empty KommissionierungSet instance if no record was found using the 
		/// key(s) specified.</returns>
		public static KommissionierungSet Fetch(IEntityAdapter adapter, short mandant)
		{			
			return Fetch(adapter, mandant, false);
		}	/// <summary>
		/// Returns a new KommissionierungSet filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="mandant">A value for the 'Mandant' column.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether an uncommitted snapshot is read.</param>
		/// <returns>Returns a new and empty KommissionierungSet instance if no record was found using the 
		/// key(s) specified.</returns>
		public static KommissionierungSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters by company only, so every record of that company is loaded at once; the set
			// can be large.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}



		/// <summary>
		/// Returns a new KommissionierungSet filled with the DataAdapter's SELECT command.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to create the entity instance.</param>
		/// <param name="parameters">A collection of query parameters used for selecting data.</param>
		/// <returns>
		/// Returns a new and empty KommissionierungSet instance if no record was found using the 
		/// key(s) specified.
		/// </returns>
		public static KommissionierungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KommissionierungSet>(parameters);
		}
		

		/// <summary>
		/// Finds the first <see cref="KommissionierungItem"/> instance by primary key.
		/// </summary>
		/// <param name="kommissionierID"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public KommissionierungItem FindItem(int kommissionierID, short mandant)
		{
			// Searches the rows already loaded in this set, not the database; a record that was
			// never fetched gives no match.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicateParameters = 
				new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			predicateParameters.AddEquals("KommissionierID", kommissionierID);
			predicateParameters.AddEquals("Mandant", mandant);
			// FindFirst returns the first match; with both key columns given, at most one loaded
			// item should match.
			return FindFirst(predicateParameters);
		}
	}
	#endregion KommissionierungSet
}
