using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Item for Entity TempWaehrungenkurse mapped to table 'TempWaehrungenkurse' in database.
	/// </summary>
	[Serializable]
	public class TempWaehrungenkurseItem : EntityItem
	{
		#region Ctors
		/// <summary>
		/// Default constructor
		/// </summary>
		public TempWaehrungenkurseItem(): base() { }

		/// <summary>
		/// Primary key fields constructor
		/// </summary>
		public TempWaehrungenkurseItem(int connID, string wkz, int periode, short mandant)
		{
			// The four values together form the primary key; all four must be set for Fetch,
			// FindItem or Delete to address a single row.
			ConnID = connID;
			Wkz = wkz;
			Periode = periode;
			Mandant = mandant;
		}

		/// <summary>
		/// Copy constructor
		/// </summary>
		public TempWaehrungenkurseItem(TempWaehrungenkurseItem source)
		{
			Clone((EntityItem) source);
		}
		#endregion

		#region BusinessFields
		public const string ConnIDFieldID = "ConnID";
		public const string WkzFieldID = "Wkz";
		public const string PeriodeFieldID = "Periode";
		public const string MandantFieldID = "Mandant";
		public const string KursFieldID = "Kurs";
		public const string MittelkursFieldID = "Mittelkurs";
		public const string BriefkursFieldID = "Briefkurs";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Field properties

		public int ConnID
		{
			get
			{
				return GetInt32(ConnIDFieldID);
			}
			set
			{
				this[ConnIDFieldID] = value;
			}
		}
		public string Wkz
		{
			get
			{
				// Key fields use the non-nullable getters because a row without them cannot exist.
				return GetString(WkzFieldID);
			}
			set
			{
				this[WkzFieldID] = value;
			}
		}
		public int Periode
		{
			get
			{
				return GetInt32(PeriodeFieldID);
			}
			set
			{
				this[PeriodeFieldID] = value;
			}
		}
		public short Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		public double? Kurs
		{
			get
			{
				// The three rates are doubles, unlike the decimal amounts in the import table, so
				// comparisons between them should allow for rounding.
				return GetNullableDouble(KursFieldID);
			}
			set
			{
				this[KursFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public double KursValue
		{
			get
			{
				return GetDouble(KursFieldID);
			}
		}
		public double? Mittelkurs
		{
			get
			{
				return GetNullableDouble(MittelkursFieldID);
			}
			set
			{
				this[MittelkursFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public double MittelkursValue
		{
			get
			{
				return GetDouble(MittelkursFieldID);
			}
		}
		public double? Briefkurs
		{
			get
			{
				return GetNullableDouble(BriefkursFieldID);
			}
			set
			{
				this[BriefkursFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public double BriefkursValue
		{
			get
			{
				return GetDouble(BriefkursFieldID);
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		#endregion

		#region EntityType override
		/// <summary>
		/// Type of entity item
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(TempWaehrungenkurseItem);
			}
		}
		#endregion

		#region Factory methods
		/// <summary>
		/// Creates a new instance of the EntityItem class.
		/// </summary>
		public static TempWaehrungenkurseItem Create(
			IEntityAdapter adapter, int connID, string wkz, int periode, short mandant)
		{
			// Only the key is set; the rates stay null until assigned.
			TempWaehrungenkurseItem result = new TempWaehrungenkurseItem(connID, wkz , periode , mandant);
			result.Adapter = adapter;

			return result;
		}
		#endregion

		#region Fetch and Delete methods

		/// <summary>
		/// Fetches the TempWaehrungenkurseItem based on its primary key
		/// </summary>
		public static TempWaehrungenkurseItem Fetch(IEntityAdapter adapter, int connID, string wkz, int periode, short mandant)
		{
			return Fetch(adapter, connID, wkz, periode, mandant, false);
		
		}

		/// <summary>
		/// Fetches the TempWaehrungenkurseItem based on its primary key
		/// </summary>
		public static TempWaehrungenkurseItem Fetch(IEntityAdapter adapter, int connID, string wkz, int periode, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Clause names come from the FieldID constants so they always match the property
			// columns.
			parameters.AddClauseParameter(ConnIDFieldID, (object) connID);
			parameters.AddClauseParameter(WkzFieldID, (object) wkz);
			parameters.AddClauseParameter(PeriodeFieldID, (object) periode);
			parameters.AddClauseParameter(MandantFieldID, (object) mandant);

			return Fetch(adapter, parameters);
		
		}

		/// <summary>
		/// Fetches the TempWaehrungenkurseItem based on the query parameters specified
		/// </summary>
		public static TempWaehrungenkurseItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempWaehrungenkurseItem>(parameters);
		}

		/// <summary>
		/// Deletes a TempWaehrungenkurseItem based on its primary key
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, string wkz, int periode, short mandant)
		{
			// A transient item holding just the key is enough for the delete; no fetch happens
			// first, and the result reports whether a row was removed rather than throwing.
			TempWaehrungenkurseItem block = new TempWaehrungenkurseItem(connID, wkz, periode, mandant); 
			var result = adapter.TryDelete(block);
			return result.IsSucceeded;
		}
		#endregion

        #region Constrained data support

        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
	}

	/// <summary>
	/// EntitySet for TempWaehrungenkurse.
	/// </summary>
	[Serializable]
	public class TempWaehrungenkurseSet : EntitySet<TempWaehrungenkurseItem>
	{
		/// <summary>
		/// Default constructor
		/// </summary>
		public TempWaehrungenkurseSet()
		{

		}

		#region EntityType override
		/// <summary>
		/// Type of entity set
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(TempWaehrungenkurseItem);
			}
		}
		#endregion

		#region Factory methods

		#region Fetch methods

		/// <summary>
		/// Creates a new instance of the EntitySet class and fetches the contents of the table.
		/// </summary>
		public static TempWaehrungenkurseSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}


		/// <summary>
		/// Creates a new instance of the EntitySet class and fetches the contents of the table.
		/// </summary>
		/// <param name="uncommittedSnapshot">
		/// When set to True the tranasction isolation level is set to ReadUncommitted and the 
		/// table is fetched as-is without any locking. This implies the risk of fetching uncommitted
		/// data and creating invalid data structures in memory!
		/// Using READ UNCOMMITTED is usually safe for rather static tables where transactional integrity is not important. 
		/// </param>
		public static TempWaehrungenkurseSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The set fetch is always scoped to one Mandant; other clients' rates are never loaded
			// by this overload.
			parameters.AddClauseParameter("Mandant", (object) mandant);
			return Fetch(adapter, parameters);
		}

		
		/// <summary>
		/// Creates a new instance of the EntitySet class and fetches the contents of the table according to the parameters specified.
		/// </summary>
		public static TempWaehrungenkurseSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempWaehrungenkurseSet>(parameters);
		}
		
		#endregion

		#region Search methods

		/// <summary>
		/// Searches the entity set for an item that has the specified primary key and returns it. Matching
		/// is done using a sequential search. Returns null if no item is found.
		/// </summary>
		public TempWaehrungenkurseItem FindItem(int connID, string wkz, int periode, short mandant)
		{
			// The match runs over the rows already in memory, so it only finds rows loaded by an
			// earlier Fetch, and it returns the first match or null.
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals("ConnID", (object) connID);
			properties.AddEquals("Wkz", (object) wkz);
			properties.AddEquals("Periode", (object) periode);
			properties.AddEquals("Mandant", (object) mandant);

			return this.FindFirst(properties);
		}

		#endregion

		#endregion
	}
}
