using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Row entity for printing production order operations; its key has four parts, Mandant,
	/// ConnID, BelPosID and BelPosIDAG.
	/// </summary>
	[System.Serializable()]
	public class TempPpsPrintFaAgPosItem : EntityItem
	{
		public TempPpsPrintFaAgPosItem() {}

		/// <summary>
		/// Parameter order is Mandant first, which differs from the other temp entities, so
		/// positional calls must follow this order.
		/// </summary>
		public TempPpsPrintFaAgPosItem(short mandant, int connID, int belPosID, int belPosIDAG)
		{
			this.Mandant = mandant;
			this.ConnID = connID;
			this.BelPosID = belPosID;
			this.BelPosIDAG = belPosIDAG;
		}

		/// <summary>
		/// Creates a new TempPpsPrintFaAgPosItem instance by copying data from the source instance.
		/// </summary>
		/// <param name="source">The existing TempPpsPrintFaAgPosItem instance that serves as the data source.</param>
		public TempPpsPrintFaAgPosItem(TempPpsPrintFaAgPosItem source)
		{
			// Copies field values from the source into this new instance.
			Clone(source);
		}

		#region Public Properties

		public const string MandantFieldID = "Mandant";
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set	{ this[MandantFieldID] = value; }
		}

		public const string ConnIDFieldID = "ConnID";
		public int ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set	{ this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// This Position is a nullable short and not part of the key, unlike the int Position key
		/// in the piece-rate table.
		/// </summary>
		public const string PositionFieldID = "Position";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public short? Position
		{
			get { return GetNullableInt16(PositionFieldID); }
			set	{ this[PositionFieldID] = value; }
		}

		/// <summary>
		/// Reads through the non-null helper; use Position when the column may hold null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public short PositionValue
		{
			get { return GetInt16(PositionFieldID); }
		}

		/// <summary>
		/// BelID is set but is not part of the key; two rows can share it when their BelPosID or
		/// BelPosIDAG differ.
		/// </summary>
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

		/// <summary>
		/// Last part of the key; a production order position can carry many operation rows told
		/// apart by this value.
		/// </summary>
		public const string BelPosIDAGFieldID = "BelPosIDAG";
		public int BelPosIDAG
		{
			get { return GetInt32(BelPosIDAGFieldID); }
			set	{ this[BelPosIDAGFieldID] = value; }
		}

		public const string RessourceNummerFieldID = "RessourceNummer";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public string RessourceNummer
		{
			get { return GetNullableString(RessourceNummerFieldID); }
			set	{ this[RessourceNummerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public string RessourceNummerValue
		{
			get { return GetString(RessourceNummerFieldID); }
		}

		public const string RessourceTypFieldID = "RessourceTyp";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public string RessourceTyp
		{
			get { return GetNullableString(RessourceTypFieldID); }
			set	{ this[RessourceTypFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public string RessourceTypValue
		{
			get { return GetString(RessourceTypFieldID); }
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

		public const string DimensionstextFieldID = "Dimensionstext";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public string Dimensionstext
		{
			get { return GetNullableString(DimensionstextFieldID); }
			set	{ this[DimensionstextFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public string DimensionstextValue
		{
			get { return GetString(DimensionstextFieldID); }
		}

		/// <summary>
		/// External and internal position numbers are both nullable and separate from the short
		/// Position column.
		/// </summary>
		public const string PositionExternFieldID = "PositionExtern";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public int? PositionExtern
		{
			get { return GetNullableInt32(PositionExternFieldID); }
			set	{ this[PositionExternFieldID] = value; }
		}

		/// <summary>
		/// Reads through the non-null helper; use PositionExtern when the column may hold null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public int PositionExternValue
		{
			get { return GetInt32(PositionExternFieldID); }
		}

		public const string PositionInternFieldID = "PositionIntern";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public int? PositionIntern
		{
			get { return GetNullableInt32(PositionInternFieldID); }
			set	{ this[PositionInternFieldID] = value; }
		}

		/// <summary>
		/// Reads through the non-null helper; use PositionIntern when the column may hold null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public int PositionInternValue
		{
			get { return GetInt32(PositionInternFieldID); }
		}
		/// <summary>
		/// Row version for concurrency control; hidden from binding and browsing.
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
			get { return typeof(TempPpsPrintFaAgPosItem); }
		}

		#endregion // EntityItem members

		#region Exposed methods

		/// <summary>
		/// Creates an in-memory instance TempPpsPrintFaAgPosItem, and associates it with the specified IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="mandant">Mandant value as inital value.</param>
		/// <param name="connID">ConnID value as inital value.</param>
		/// <param name="belPosID">BelPosID value as inital value.</param>
		/// <param name="belPosIDAG">BelPosIDAG value as inital value.</param>
		public static TempPpsPrintFaAgPosItem Create(IEntityAdapter adapter, short mandant, int connID, int belPosID, int belPosIDAG)
		{
			// Sets the four key values before attaching the adapter, so the item can be inserted
			// through it.
			TempPpsPrintFaAgPosItem item = new TempPpsPrintFaAgPosItem(mandant, connID, belPosID, belPosIDAG);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Loads the data into a new in-memory instance of TempPpsPrintFaAgPosItem using the given key information.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="mandant">Value of the database entity's primary key field 'Mandant'.</param>
		/// <param name="connID">Value of the database entity's primary key field 'ConnID'.</param>
		/// <param name="belPosID">Value of the database entity's primary key field 'BelPosID'.</param>
		/// <param name="belPosIDAG">Value of the database entity's primary key field 'BelPosIDAG'.</param>
		public static TempPpsPrintFaAgPosItem Fetch(IEntityAdapter adapter, short mandant, int connID, int belPosID, int belPosIDAG)
		{
			// Defaults to a normal read without the uncommitted snapshot.
			return Fetch(adapter, mandant, connID, belPosID, belPosIDAG, false);
		}

		/// <summary>
		/// Loads the data into a new in-memory instance of TempPpsPrintFaAgPosItem using the given key information.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="mandant">Value of the database entity's primary key field 'Mandant'.</param>
		/// <param name="connID">Value of the database entity's primary key field 'ConnID'.</param>
		/// <param name="belPosID">Value of the database entity's primary key field 'BelPosID'.</param>
		/// <param name="belPosIDAG">Value of the database entity's primary key field 'BelPosIDAG'.</param>
		/// <param name="uncommittedSnapshot">If true, transactions can read uncommitted data from a snapshot without row locking.</param>
		public static TempPpsPrintFaAgPosItem Fetch(IEntityAdapter adapter, short mandant, int connID, int belPosID, int belPosIDAG, bool uncommittedSnapshot)
		{
			// Create clause parameters for the entity's primary key fields
			QueryParameterList parameters = new QueryParameterList();
			// All four key parts are added; leaving one out would let the query match several rows
			// instead of the one asked for.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
			parameters.AddClauseParameter(BelPosIDAGFieldID, belPosIDAG);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Loads the data into a new in-memory instance of TempPpsPrintFaAgPosItem using the given key information.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="parameters">The parameters for that the query is executed.</param>
		public static TempPpsPrintFaAgPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsPrintFaAgPosItem>(parameters);
		}

		/// <summary>
		/// Executes a DELETE statement for the data entity.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="mandant">Value of the database entity's primary key field 'Mandant'.</param>
		/// <param name="connID">Value of the database entity's primary key field 'ConnID'.</param>
		/// <param name="belPosID">Value of the database entity's primary key field 'BelPosID'.</param>
		/// <param name="belPosIDAG">Value of the database entity's primary key field 'BelPosIDAG'.</param>
		public static bool Delete(IEntityAdapter adapter, short mandant, int connID, int belPosID, int belPosIDAG)
		{
			// Key-only item; BelID is not needed because it is not part of the key.
			TempPpsPrintFaAgPosItem item = new TempPpsPrintFaAgPosItem(mandant, connID, belPosID, belPosIDAG);
			// A failed delete shows as false from IsSucceeded, not as an exception.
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
	/// Collection of operation print rows, always filtered by Mandant in its Fetch overloads.
	/// </summary>
	[System.Serializable()]
	public class TempPpsPrintFaAgPosSet : EntitySet<TempPpsPrintFaAgPosItem>
	{
		public TempPpsPrintFaAgPosSet() {}

		#region EntitySet Members

		/// <summary>
		/// Gets the concrete System.Type of the data entity instance.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(TempPpsPrintFaAgPosItem); }
		}

		#endregion // EntitySet Members

		#region Exposed Methods

		/// <summary>
		/// Creates an in-memory collection of TempPpsPrintFaAgPosItem, and associates it with the given IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		public static TempPpsPrintFaAgPosSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads all operation rows of the given Mandant across all ConnID values.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Creates an in-memory collection of TempPpsPrintFaAgPosItem, and associates it with the given IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="uncommittedSnapshot">If true, transactions can read uncommitted data from a snapshot without row locking.</param>
		public static TempPpsPrintFaAgPosSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal name must stay equal to TempPpsPrintFaAgPosItem.MandantFieldID for the
			// filter to work.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates an in-memory collection of TempPpsPrintFaAgPosItem, and associates it with the given IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="parameters">The QueryParameterList instance that provides the parameters for that the entity collection is loaded.</param>
		public static TempPpsPrintFaAgPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsPrintFaAgPosSet>(parameters);
		}

		/// <summary>
		/// Finds the first instance of the TempPpsPrintFaAgPosItem class that matches the specified primary key predicates.
		/// </summary>
		public TempPpsPrintFaAgPosItem FindItem(short mandant, int connID, int belPosID, int belPosIDAG)
		{
			// Matches all four key parts among the loaded items only, without a database query.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals(TempPpsPrintFaAgPosItem.MandantFieldID, mandant);
			predicateProperties.AddEquals(TempPpsPrintFaAgPosItem.ConnIDFieldID, connID);
			predicateProperties.AddEquals(TempPpsPrintFaAgPosItem.BelPosIDFieldID, belPosID);
			predicateProperties.AddEquals(TempPpsPrintFaAgPosItem.BelPosIDAGFieldID, belPosIDAG);

			return FindFirst(predicateProperties);
		}

		#endregion // Exposed Methods
	}
}
