using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of items from the <see cref="PpsRessourcenbelegung"/> entity.
	/// </summary>
	[Serializable()]
	public class PpsRessourcenbelegungSet : EntitySet<PpsRessourcenbelegungItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsRessourcenbelegungSet"/> class.
		/// </summary>
		public PpsRessourcenbelegungSet()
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
			get { return typeof(PpsRessourcenbelegungItem); }
		}
		#endregion

		#region Entity Methods

		/// <summary>
		/// Queries the database for a row of the <see cref="PpsRessourcenbelegungItem" /> entity with the specified primary key.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenbelegungItem" /> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenbelegungSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Same as the three-argument overload with uncommittedSnapshot false; loads every slot
			// of the client company.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Queries the database for a row of the <see cref="PpsRessourcenbelegungItem" /> entity with the specified primary key.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <param name="uncommittedSnapshot">if set to <c>true</c> the underlying isolation level attribute of the SQL query is set to <c>Snapshot</c> (this parameter is not supported by all database engines).</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenbelegungItem" /> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenbelegungSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must equal PpsRessourcenbelegungItem.MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Queries the database for a row of the <see cref="PpsRessourcenbelegung"/> entity based on the specified search parameters.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="parameters">A collection of parameters which contains predicates for filtering the data.</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenbelegungItem" /> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenbelegungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Loads all rows matching the parameters into one set.
			return adapter.Fetch<PpsRessourcenbelegungSet>(parameters);
		}
		/// <summary>
		/// Finds the <see cref="PpsRessourcenbelegungItem" /> item with the specified parameters in the current set.
		/// </summary>
		/// <param name="belegungID">The Belegung ID.</param>
		/// <param name="mandant">The mandant.</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenbelegungItem" /> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public PpsRessourcenbelegungItem FindItem(int belegungID, System.Int16 mandant)
		{
			// Searches only items already in this set; no database access.
			PredicatePropertyCollection filter = new PredicatePropertyCollection();

			// Field names must match the item's BelegungIDFieldID and MandantFieldID.
			filter.AddEquals("BelegungID", belegungID);
			filter.AddEquals("Mandant", mandant);
			// First match only; with the full key given there should be no more than one.
			return this.FindFirst(filter);
		}
		#endregion
	}
}
