using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of items from the <see cref="PpsRessourcenAGPositionen"/> entity.
	/// </summary>
	[Serializable()]
	public class PpsRessourcenAGPositionenSet : EntitySet<PpsRessourcenAGPositionenItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsRessourcenAGPositionenSet"/> class.
		/// </summary>
		public PpsRessourcenAGPositionenSet()
			 : base()
		{
		}

		#endregion

		#region Meta Data

		/// <summary>
		/// Gets the type of the underlying <see cref="IEntity"/> class.
		/// </summary>
		public override Type EntityType
		{
			// The element type of the set, matching the item class.
			get { return typeof(PpsRessourcenAGPositionenItem); }
		}
		#endregion

		#region Entity Methods

		/// <summary>
		/// Queries the database for a row of the <see cref="PpsRessourcenAGPositionenItem" /> entity with the specified primary key.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenAGPositionenItem" /> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenAGPositionenSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Same as the three-argument overload with uncommittedSnapshot false; loads every row
			// of the client company.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Queries the database for a row of the <see cref="PpsRessourcenAGPositionenItem" /> entity with the specified primary key.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <param name="uncommittedSnapshot">if set to <c>true</c> the underlying isolation level attribute of the SQL query is set to <c>Snapshot</c> (this parameter is not supported by all database engines).</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenAGPositionenItem" /> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenAGPositionenSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must equal PpsRessourcenAGPositionenItem.MandantFieldID; a mismatch
			// would filter on a different column name.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Queries the database for a row of the <see cref="PpsRessourcenAGPositionen"/> entity based on the specified search parameters.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="parameters">A collection of parameters which contains predicates for filtering the data.</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenAGPositionenItem" /> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenAGPositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Loads all rows matching the parameters into one set; an empty match gives whatever
			// the adapter returns for no rows.
			return adapter.Fetch<PpsRessourcenAGPositionenSet>(parameters);
		}
		/// <summary>
		/// Finds the <see cref="PpsRessourcenAGPositionenItem" /> item with the specified parameters in the current set.
		/// </summary>
		/// <param name="belAGPosID">The Bel AG Pos ID.</param>
		/// <param name="mandant">The mandant.</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenAGPositionenItem" /> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public PpsRessourcenAGPositionenItem FindItem(int belAGPosID, System.Int16 mandant)
		{
			// Searches only the items already loaded in this set; the database is not queried.
			PredicatePropertyCollection filter = new PredicatePropertyCollection();

			// Field names must match the item's BelAGPosIDFieldID and MandantFieldID.
			filter.AddEquals("BelAGPosID", belAGPosID);
			filter.AddEquals("Mandant", mandant);
			// Returns the first match only; since both key parts are given there should be at most
			// one.
			return this.FindFirst(filter);
		}
		/// <summary>
		/// Queries the database for the rows of the <see cref="PpsRessourcenAGPositionenItem" /> entity with the specified mandant and BelPosID.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <param name="belPosID">The BelPosID shared by the items of the set.</param>
		/// <param name="uncommittedSnapshot">if set to <c>true</c> the underlying isolation level attribute of the SQL query is set to <c>Snapshot</c> (this parameter is not supported by all database engines).</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenAGPositionenItem" /> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenAGPositionenSet Fetch(IEntityAdapter adapter,  System.Int16 mandant, int belPosID, bool uncommittedSnapshot)
		{
			// Loads all positions of one BelPosID within a client company. Rows whose BelPosID is
			// null never match this filter.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			parameters.AddClauseParameter("BelPosID", belPosID);
			return Fetch(adapter, parameters);
		}
		#endregion
	}
}
