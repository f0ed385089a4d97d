using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Row entity for the piece-rate wage temp table, keyed by ConnID and Position; ConnID comes
	/// first in every key lookup, unlike the Mandant-first order of the print tables.
	/// </summary>
	[System.Serializable()]
	public class TempPpsLeistungslohnItem : EntityItem
	{
		public TempPpsLeistungslohnItem() {}

		/// <summary>
		/// Sets only the two key fields, which is all Fetch and Delete need to address one row;
		/// every other field stays unset until assigned.
		/// </summary>
		public TempPpsLeistungslohnItem(int connID, int position)
		{
			this.ConnID = connID;
			this.Position = position;
		}

		/// <summary>
		/// Creates a new TempPpsLeistungslohnItem instance by copying data from the source instance.
		/// </summary>
		/// <param name="source">The existing TempPpsLeistungslohnItem instance that serves as the data source.</param>
		public TempPpsLeistungslohnItem(TempPpsLeistungslohnItem source)
		{
			// Copies field values from the source rather than sharing the instance, so changes to
			// the copy are made on the copy.
			Clone(source);
		}

		#region Public Properties

		public const string ConnIDFieldID = "ConnID";
		/// <summary>
		/// First part of the composite key; together with Position it must be unique, and Delete
		/// and FindItem match on both.
		/// </summary>
		public int ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set	{ this[ConnIDFieldID] = value; }
		}

		public const string PositionFieldID = "Position";
		public int Position
		{
			get { return GetInt32(PositionFieldID); }
			set	{ this[PositionFieldID] = value; }
		}

		public const string MitarbeiternummerFieldID = "Mitarbeiternummer";
		/// <summary>
		/// Non-nullable getter; the field has no nullable twin, so reading it assumes the row
		/// always carries a value.
		/// </summary>
		public string Mitarbeiternummer
		{
			get { return GetString(MitarbeiternummerFieldID); }
			set	{ this[MitarbeiternummerFieldID] = value; }
		}

		public const string DatumStartFieldID = "DatumStart";
		/// <summary>
		/// Unlike the booking table, start and end here are plain DateTime with no nullable form,
		/// so the getters assume a stored value.
		/// </summary>
		public System.DateTime DatumStart
		{
			get { return GetDateTime(DatumStartFieldID); }
			set	{ this[DatumStartFieldID] = value; }
		}

		public const string DatumEndeFieldID = "DatumEnde";
		public System.DateTime DatumEnde
		{
			get { return GetDateTime(DatumEndeFieldID); }
			set	{ this[DatumEndeFieldID] = value; }
		}

		public const string BelIDFieldID = "BelID";
		public int BelID
		{
			get { return GetInt32(BelIDFieldID); }
			set	{ this[BelIDFieldID] = value; }
		}

		public const string BelPosIDFieldID = "BelPosID";
		public int BelPosID
		{
			get { return GetInt32(BelPosIDFieldID); }
			set	{ this[BelPosIDFieldID] = value; }
		}

		public const string ArbeitsplatznummerFieldID = "Arbeitsplatznummer";
		public string Arbeitsplatznummer
		{
			get { return GetString(ArbeitsplatznummerFieldID); }
			set	{ this[ArbeitsplatznummerFieldID] = value; }
		}

		/// <summary>
		/// Nullable getter returns null for a database null; use MengeValue only where a null is
		/// acceptable to read through the non-null helper.
		/// </summary>
		public const string MengeFieldID = "Menge";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public decimal? Menge
		{
			get { return GetNullableDecimal(MengeFieldID); }
			set	{ this[MengeFieldID] = value; }
		}

		/// <summary>
		/// Hidden from binding and the property grid so that only the nullable Menge appears in
		/// bound views.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public decimal MengeValue
		{
			get { return GetDecimal(MengeFieldID); }
		}

		public const string MatchcodeFieldID = "Matchcode";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public string Matchcode
		{
			get { return GetNullableString(MatchcodeFieldID); }
			set	{ this[MatchcodeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public string MatchcodeValue
		{
			get { return GetString(MatchcodeFieldID); }
		}

		public const string NameFieldID = "Name";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public string Name
		{
			get { return GetNullableString(NameFieldID); }
			set	{ this[NameFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public string NameValue
		{
			get { return GetString(NameFieldID); }
		}

		/// <summary>
		/// Hourly rate; stays null when not set, so wage math over it must handle null before
		/// multiplying.
		/// </summary>
		public const string StundensatzFieldID = "Stundensatz";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public decimal? Stundensatz
		{
			get { return GetNullableDecimal(StundensatzFieldID); }
			set	{ this[StundensatzFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public decimal StundensatzValue
		{
			get { return GetDecimal(StundensatzFieldID); }
		}

		/// <summary>
		/// Piece-rate hours and time-wage hours are kept in separate nullable columns, so a row can
		/// carry one without the other.
		/// </summary>
		public const string LeistlohnStdFieldID = "LeistlohnStd";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public decimal? LeistlohnStd
		{
			get { return GetNullableDecimal(LeistlohnStdFieldID); }
			set	{ this[LeistlohnStdFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public decimal LeistlohnStdValue
		{
			get { return GetDecimal(LeistlohnStdFieldID); }
		}

		public const string ZeitlohnStdFieldID = "ZeitlohnStd";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public decimal? ZeitlohnStd
		{
			get { return GetNullableDecimal(ZeitlohnStdFieldID); }
			set	{ this[ZeitlohnStdFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public decimal ZeitlohnStdValue
		{
			get { return GetDecimal(ZeitlohnStdFieldID); }
		}

		/// <summary>
		/// Row version for concurrency; hidden from binding so user input cannot overwrite it.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set	{ this[TimestampFieldID] = value; }
		}


		#endregion // Public Properties

		#region EntityItem members

		/// <summary>
		/// Gets the concrete System.Type of the data entity instance.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(TempPpsLeistungslohnItem); }
		}

		#endregion // EntityItem members

		#region Exposed methods

		/// <summary>
		/// Creates an in-memory instance TempPpsLeistungslohnItem, and associates it with the specified IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="connID">ConnID value as inital value.</param>
		/// <param name="position">Position value as inital value.</param>
		public static TempPpsLeistungslohnItem Create(IEntityAdapter adapter, int connID, int position)
		{
			// The adapter is attached only after the key is set, so the new item is ready to
			// insert through that same connection.
			TempPpsLeistungslohnItem item = new TempPpsLeistungslohnItem(connID, position);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Loads the data into a new in-memory instance of TempPpsLeistungslohnItem using the given key information.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="connID">Value of the database entity's primary key field 'ConnID'.</param>
		/// <param name="position">Value of the database entity's primary key field 'Position'.</param>
		public static TempPpsLeistungslohnItem Fetch(IEntityAdapter adapter, int connID, int position)
		{
			// Defaults to a normal locking read; pass true to read uncommitted data from a
			// snapshot instead.
			return Fetch(adapter, connID, position, false);
		}

		/// <summary>
		/// Loads the data into a new in-memory instance of TempPpsLeistungslohnItem using the given key information.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="connID">Value of the database entity's primary key field 'ConnID'.</param>
		/// <param name="position">Value of the database entity's primary key field 'Position'.</param>
		/// <param name="uncommittedSnapshot">If true, transactions can read uncommitted data from a snapshot without row locking.</param>
		public static TempPpsLeistungslohnItem Fetch(IEntityAdapter adapter, int connID, int position, bool uncommittedSnapshot)
		{
			// Create clause parameters for the entity's primary key fields
			QueryParameterList parameters = new QueryParameterList();
			// Set before the key clauses are added; all three parameters travel together in one
			// query.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(PositionFieldID, position);

			// Goes through the parameter overload so every single-row read takes the same adapter
			// path.
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Loads the data into a new in-memory instance of TempPpsLeistungslohnItem using the given key information.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="parameters">The parameters for that the query is executed.</param>
		public static TempPpsLeistungslohnItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsLeistungslohnItem>(parameters);
		}

		/// <summary>
		/// Executes a DELETE statement for the data entity.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="connID">Value of the database entity's primary key field 'ConnID'.</param>
		/// <param name="position">Value of the database entity's primary key field 'Position'.</param>
		public static bool Delete(IEntityAdapter adapter, int connID, int position)
		{
			// Builds an item holding only the key values, because the delete needs nothing but the
			// key to find its row.
			TempPpsLeistungslohnItem item = new TempPpsLeistungslohnItem(connID, position);
			// TryDelete reports failure through its result rather than throwing, so callers get
			// false instead of an exception.
			var result = adapter.TryDelete(item);
			return result.IsSucceeded;
		}

		#endregion // Exposed methods

		#region Data-related members

		/// <summary>
		/// Updates field values that are constrained by the specified child entity.
		/// </summary>
		/// <param name="childEntity">The IEntityItem instance to use for the update.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion // Data-related members
	}
}

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection of piece-rate wage rows; unlike the other temp sets it is loaded without a
	/// Mandant filter.
	/// </summary>
	[System.Serializable()]
	public class TempPpsLeistungslohnSet : EntitySet<TempPpsLeistungslohnItem>
	{
		public TempPpsLeistungslohnSet() {}

		#region EntitySet Members

		/// <summary>
		/// Gets the concrete System.Type of the data entity instance.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(TempPpsLeistungslohnItem); }
		}

		#endregion // EntitySet Members

		#region Exposed Methods

		/// <summary>
		/// Creates an in-memory collection of TempPpsLeistungslohnItem, and associates it with the given IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		public static TempPpsLeistungslohnSet Fetch(IEntityAdapter adapter)
		{
			// With no clause parameters this loads every row in the table, across all ConnID
			// values.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Creates an in-memory collection of TempPpsLeistungslohnItem, and associates it with the given IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="uncommittedSnapshot">If true, transactions can read uncommitted data from a snapshot without row locking.</param>
		public static TempPpsLeistungslohnSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates an in-memory collection of TempPpsLeistungslohnItem, and associates it with the given IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="parameters">The QueryParameterList instance that provides the parameters for that the entity collection is loaded.</param>
		public static TempPpsLeistungslohnSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsLeistungslohnSet>(parameters);
		}

		/// <summary>
		/// Finds the first instance of the TempPpsLeistungslohnItem class that matches the specified primary key predicates.
		/// </summary>
		public TempPpsLeistungslohnItem FindItem(int connID, int position)
		{
			// Searches only the items already loaded in memory; no database query is run here.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals(TempPpsLeistungslohnItem.ConnIDFieldID, connID);
			predicateProperties.AddEquals(TempPpsLeistungslohnItem.PositionFieldID, position);

			// Returns the first match only, so a duplicate key in the loaded set hides the later
			// rows.
			return FindFirst(predicateProperties);
		}

		#endregion // Exposed Methods
	}
}
