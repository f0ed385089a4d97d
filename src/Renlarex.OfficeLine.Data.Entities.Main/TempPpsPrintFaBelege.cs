using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Row entity for production order documents to print, keyed by ConnID, BelID and Mandant in
	/// that order.
	/// </summary>
	[System.Serializable()]
	public class TempPpsPrintFaBelegeItem : EntityItem
	{
		public TempPpsPrintFaBelegeItem() {}

		/// <summary>
		/// Mandant comes last here but first in the operation print table, so positional arguments
		/// must follow each class.
		/// </summary>
		public TempPpsPrintFaBelegeItem(int connID, int belID, short mandant)
		{
			this.ConnID = connID;
			this.BelID = belID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Creates a new TempPpsPrintFaBelegeItem instance by copying data from the source instance.
		/// </summary>
		/// <param name="source">The existing TempPpsPrintFaBelegeItem instance that serves as the data source.</param>
		public TempPpsPrintFaBelegeItem(TempPpsPrintFaBelegeItem source)
		{
			// Copies field values from the source into this new instance.
			Clone(source);
		}

		#region Public Properties

		public const string ConnIDFieldID = "ConnID";
		public int ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set	{ this[ConnIDFieldID] = value; }
		}

		public const string BelIDFieldID = "BelID";
		public int BelID
		{
			get { return GetInt32(BelIDFieldID); }
			set	{ this[BelIDFieldID] = value; }
		}

		public const string MandantFieldID = "Mandant";
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set	{ this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Nullable text; callers get null when the database holds null, and must check before
		/// using it.
		/// </summary>
		public const string VerursacherFieldID = "Verursacher";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public string Verursacher
		{
			get { return GetNullableString(VerursacherFieldID); }
			set	{ this[VerursacherFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public string VerursacherValue
		{
			get { return GetString(VerursacherFieldID); }
		}

		/// <summary>
		/// Nullable and independent of Verursacher; either one can be set without the other.
		/// </summary>
		public const string HauptverursacherFieldID = "Hauptverursacher";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public string Hauptverursacher
		{
			get { return GetNullableString(HauptverursacherFieldID); }
			set	{ this[HauptverursacherFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public string HauptverursacherValue
		{
			get { return GetString(HauptverursacherFieldID); }
		}
		/// <summary>
		/// Row version for concurrency control; hidden from binding.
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
			get { return typeof(TempPpsPrintFaBelegeItem); }
		}

		#endregion // EntityItem members

		#region Exposed methods

		/// <summary>
		/// Creates an in-memory instance TempPpsPrintFaBelegeItem, and associates it with the specified IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="connID">ConnID value as inital value.</param>
		/// <param name="belID">BelID value as inital value.</param>
		/// <param name="mandant">Mandant value as inital value.</param>
		public static TempPpsPrintFaBelegeItem Create(IEntityAdapter adapter, int connID, int belID, short mandant)
		{
			// Sets the key before attaching the adapter; nothing is written until the item is
			// saved.
			TempPpsPrintFaBelegeItem item = new TempPpsPrintFaBelegeItem(connID, belID, mandant);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Loads the data into a new in-memory instance of TempPpsPrintFaBelegeItem using the given key information.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="connID">Value of the database entity's primary key field 'ConnID'.</param>
		/// <param name="belID">Value of the database entity's primary key field 'BelID'.</param>
		/// <param name="mandant">Value of the database entity's primary key field 'Mandant'.</param>
		public static TempPpsPrintFaBelegeItem Fetch(IEntityAdapter adapter, int connID, int belID, short mandant)
		{
			// Defaults to a normal read without the uncommitted snapshot.
			return Fetch(adapter, connID, belID, mandant, false);
		}

		/// <summary>
		/// Loads the data into a new in-memory instance of TempPpsPrintFaBelegeItem using the given key information.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="connID">Value of the database entity's primary key field 'ConnID'.</param>
		/// <param name="belID">Value of the database entity's primary key field 'BelID'.</param>
		/// <param name="mandant">Value of the database entity's primary key field 'Mandant'.</param>
		/// <param name="uncommittedSnapshot">If true, transactions can read uncommitted data from a snapshot without row locking.</param>
		public static TempPpsPrintFaBelegeItem Fetch(IEntityAdapter adapter, int connID, int belID, short mandant, bool uncommittedSnapshot)
		{
			// Create clause parameters for the entity's primary key fields
			QueryParameterList parameters = new QueryParameterList();
			// Clause order follows the key order ConnID, BelID, Mandant as in the constructor.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(BelIDFieldID, belID);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Loads the data into a new in-memory instance of TempPpsPrintFaBelegeItem using the given key information.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="parameters">The parameters for that the query is executed.</param>
		public static TempPpsPrintFaBelegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsPrintFaBelegeItem>(parameters);
		}

		/// <summary>
		/// Executes a DELETE statement for the data entity.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="connID">Value of the database entity's primary key field 'ConnID'.</param>
		/// <param name="belID">Value of the database entity's primary key field 'BelID'.</param>
		/// <param name="mandant">Value of the database entity's primary key field 'Mandant'.</param>
		public static bool Delete(IEntityAdapter adapter, int connID, int belID, short mandant)
		{
			// Key-only item; the other fields are not needed to address the row.
			TempPpsPrintFaBelegeItem item = new TempPpsPrintFaBelegeItem(connID, belID, mandant);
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
	/// Collection of document print rows, always filtered by Mandant in its Fetch overloads.
	/// </summary>
	[System.Serializable()]
	public class TempPpsPrintFaBelegeSet : EntitySet<TempPpsPrintFaBelegeItem>
	{
		public TempPpsPrintFaBelegeSet() {}

		#region EntitySet Members

		/// <summary>
		/// Gets the concrete System.Type of the data entity instance.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(TempPpsPrintFaBelegeItem); }
		}

		#endregion // EntitySet Members

		#region Exposed Methods

		/// <summary>
		/// Creates an in-memory collection of TempPpsPrintFaBelegeItem, and associates it with the given IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		public static TempPpsPrintFaBelegeSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every document row for the given Mandant across all ConnID values.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Creates an in-memory collection of TempPpsPrintFaBelegeItem, and associates it with the given IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="uncommittedSnapshot">If true, transactions can read uncommitted data from a snapshot without row locking.</param>
		public static TempPpsPrintFaBelegeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Literal column name; must match TempPpsPrintFaBelegeItem.MandantFieldID for the
			// filter to hit.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates an in-memory collection of TempPpsPrintFaBelegeItem, and associates it with the given IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="parameters">The QueryParameterList instance that provides the parameters for that the entity collection is loaded.</param>
		public static TempPpsPrintFaBelegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsPrintFaBelegeSet>(parameters);
		}

		/// <summary>
		/// Finds the first instance of the TempPpsPrintFaBelegeItem class that matches the specified primary key predicates.
		/// </summary>
		public TempPpsPrintFaBelegeItem FindItem(int connID, int belID, short mandant)
		{
			// In-memory match on all three key parts among the loaded items; no query is sent.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals(TempPpsPrintFaBelegeItem.ConnIDFieldID, connID);
			predicateProperties.AddEquals(TempPpsPrintFaBelegeItem.BelIDFieldID, belID);
			predicateProperties.AddEquals(TempPpsPrintFaBelegeItem.MandantFieldID, mandant);

			return FindFirst(predicateProperties);
		}

		#endregion // Exposed Methods
	}
}
