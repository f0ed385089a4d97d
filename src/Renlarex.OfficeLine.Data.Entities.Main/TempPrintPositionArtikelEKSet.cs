using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a set of <see cref="TempPrintPositionArtikelEKItem"/> entities.
	/// </summary>
	[Serializable]
	public class TempPrintPositionArtikelEKSet : EntitySet<TempPrintPositionArtikelEKItem>
	{

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPrintPositionArtikelEKSet"/> class.
		/// </summary>
		public TempPrintPositionArtikelEKSet()
			: base()
		{

		}

		/// <summary>
		/// Gets the type of the items contained by the set.
		/// </summary>
		/// <returns>The type of the items contained by the set.</returns>
		public override Type EntityType
		{
			// This must match the generic argument of the set.
			get { return typeof(TempPrintPositionArtikelEKItem); }
		}

		/// <summary>
		/// Fetches a filled instance of the <see cref="TempPrintPositionArtikelEKSet"/> class using the specifed entity adapter for database indepency.
		/// </summary>
		/// <param name="adapter">The entity adapter used for database indepency.</param>
		/// <returns>A new instance of <see cref="TempPrintPositionArtikelEKSet"/>, saturated with all <see cref = "TempPrintPositionArtikelEKItem" /> entities in the data source.</returns>
		public static TempPrintPositionArtikelEKSet Fetch(IEntityAdapter adapter)
		{
			// By default the snapshot is not consulted.
			return TempPrintPositionArtikelEKSet.Fetch(adapter, false);
		}
		
		/// <summary>
		/// Fetches a filled instance of the <see cref="TempPrintPositionArtikelEKSet"/> class using the specifed entity adapter for database indepency.
		/// </summary>
		/// <param name="adapter">The entity adapter used for database indepency.</param>
		/// <param name="uncommittedSnapshot">A boolean value indicating whether the adapter should consult its database level transactional snapshot when fetching all <see cref = "TempPrintPositionArtikelEKItem" /> entities.</param>
		/// <returns>A new instance of <see cref="TempPrintPositionArtikelEKSet"/>, containing all <see cref = "TempPrintPositionArtikelEKItem" /> entities in the data source.</returns>
		public static TempPrintPositionArtikelEKSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameters are added, so every row in the source is fetched.
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Fetches a filled instance of the <see cref="TempPrintPositionArtikelEKSet"/> class using the specified fetching parameters and the specifed entity adapter for database indepency.
		/// </summary>
		/// <param name="adapter">The entity adapter used for database indepency.</param>
		/// <param name="parameters">An object containing fetching parameters.</param>
		/// <returns>A new instance of <see cref="TempPrintPositionArtikelEKSet"/>, containing all <see cref = "TempPrintPositionArtikelEKItem" /> entities that meet the criteria specified in the fetching parameters.</returns>
		public static TempPrintPositionArtikelEKSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The given parameters are passed to the adapter unchanged.
			return adapter.Fetch<TempPrintPositionArtikelEKSet>(parameters);
		}

		/// <summary>
		/// Finds and returns a <see cref="TempPrintPositionArtikelEKItem">TempPrintPositionArtikelEKItem</see> element by it's keyfields in the collection.
		/// </summary>
		/// <param name="connID">Specify the connID of the item to find.</param>
		/// <param name="iD">Specify the iD of the item to find.</param>
		/// <param name="infodruckId">Specify the infodruckId of the item to find.</param>
		/// <param name="infodruckDatum">Specify the infodruckDatum of the item to find.</param>
		/// <returns>The <see cref="TempPrintPositionArtikelEKItem">TempPrintPositionArtikelEKItem</see> element that matches the specified keys.</returns>
		public TempPrintPositionArtikelEKItem FindItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The search covers only the items already loaded in this set.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			// These predicates use the field ID constants, so they follow any rename of those
			// constants in the item class.
			predicates.AddEquals(TempPrintPositionArtikelEKItem.ConnIDFieldID, connID);
			predicates.AddEquals(TempPrintPositionArtikelEKItem.IDFieldID, iD);
			predicates.AddEquals(TempPrintPositionArtikelEKItem.InfodruckIdFieldID, infodruckId);
			predicates.AddEquals(TempPrintPositionArtikelEKItem.InfodruckDatumFieldID, infodruckDatum);
			// This returns the first loaded item, in set order, that matches all four key values.
			return base.FindFirst(predicates);
		}
	}
}
