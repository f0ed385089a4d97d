using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a set of <see cref="TempPrintPositionAnzahlungItem"/> entities.
	/// </summary>
	[Serializable]
	public class TempPrintPositionAnzahlungSet : EntitySet<TempPrintPositionAnzahlungItem>
	{

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPrintPositionAnzahlungSet"/> class.
		/// </summary>
		public TempPrintPositionAnzahlungSet()
			: base()
		{

		}

		/// <summary>
		/// Gets the type of the items contained by the set.
		/// </summary>
		/// <returns>The type of the items contained by the set.</returns>
		public override Type EntityType
		{
			// The base set reads this type to know which item class it holds, so it must stay in
			// step with the generic argument.
			get { return typeof(TempPrintPositionAnzahlungItem); }
		}

		/// <summary>
		/// Fetches a filled instance of the <see cref="TempPrintPositionAnzahlungSet"/> class using the specifed entity adapter for database indepency.
		/// </summary>
		/// <param name="adapter">The entity adapter used for database indepency.</param>
		/// <returns>A new instance of <see cref="TempPrintPositionAnzahlungSet"/>, saturated with all <see cref = "TempPrintPositionAnzahlungItem" /> entities in the data source.</returns>
		public static TempPrintPositionAnzahlungSet Fetch(IEntityAdapter adapter)
		{
			// A fetch without an explicit flag never reads the uncommitted snapshot, so a caller
			// inside an open transaction will not see its own unsaved rows here.
			return TempPrintPositionAnzahlungSet.Fetch(adapter, false);
		}
		
		/// <summary>
		/// Fetches a filled instance of the <see cref="TempPrintPositionAnzahlungSet"/> class using the specifed entity adapter for database indepency.
		/// </summary>
		/// <param name="adapter">The entity adapter used for database indepency.</param>
		/// <param name="uncommittedSnapshot">A boolean value indicating whether the adapter should consult its database level transactional snapshot when fetching all <see cref = "TempPrintPositionAnzahlungItem" /> entities.</param>
		/// <returns>A new instance of <see cref="TempPrintPositionAnzahlungSet"/>, containing all <see cref = "TempPrintPositionAnzahlungItem" /> entities in the data source.</returns>
		public static TempPrintPositionAnzahlungSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameters are added, so the fetch covers every row in the source and not
			// just one print run.
			QueryParameterList queryParameters = new QueryParameterList();
			// This flag is the only setting that differs from a default parameter list.
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Fetches a filled instance of the <see cref="TempPrintPositionAnzahlungSet"/> class using the specified fetching parameters and the specifed entity adapter for database indepency.
		/// </summary>
		/// <param name="adapter">The entity adapter used for database indepency.</param>
		/// <param name="parameters">An object containing fetching parameters.</param>
		/// <returns>A new instance of <see cref="TempPrintPositionAnzahlungSet"/>, containing all <see cref = "TempPrintPositionAnzahlungItem" /> entities that meet the criteria specified in the fetching parameters.</returns>
		public static TempPrintPositionAnzahlungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Filtering, sorting and the snapshot choice all come from the given list. This method
			// adds nothing to them.
			return adapter.Fetch<TempPrintPositionAnzahlungSet>(parameters);
		}

		/// <summary>
		/// Finds and returns a <see cref="TempPrintPositionAnzahlungItem">TempPrintPositionAnzahlungItem</see> element by it's keyfields in the collection.
		/// </summary>
		/// <param name="connID">Specify the connID of the item to find.</param>
		/// <param name="iD">Specify the iD of the item to find.</param>
		/// <param name="infodruckId">Specify the infodruckId of the item to find.</param>
		/// <param name="infodruckDatum">Specify the infodruckDatum of the item to find.</param>
		/// <returns>The <see cref="TempPrintPositionAnzahlungItem">TempPrintPositionAnzahlungItem</see> element that matches the specified keys.</returns>
		public TempPrintPositionAnzahlungItem FindItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The search runs over the items already loaded in this set and does not query the
			// data source.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			// These names are given as literals and not as constants from the item class, so they
			// must match the item's field IDs exactly. The four names together form the key.
			predicates.AddEquals("ConnID", connID);
			predicates.AddEquals("ID", iD);
			predicates.AddEquals("InfodruckId", infodruckId);
			predicates.AddEquals("InfodruckDatum", infodruckDatum);
			// This returns the first loaded item that matches all four values. If none matches,
			// the result is whatever the base FindFirst gives for no match.
			return base.FindFirst(predicates);
		}
	}
}
