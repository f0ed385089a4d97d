/*
 * Collection type for serial-number rows. Its static Fetch overloads build a QueryParameterList of
 * equality clauses and let the adapter load the whole set, and FindItem picks one item out of this
 * set by its full key. The overload taking Mandant, ZaehllisteID and Position is the one the
 * position item calls to load its children.
 */
using System;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a set of IVBelegePositionenSerienNrItem items.
	/// </summary>
	[Serializable()]
	public class IVBelegePositionenSerienNrSet : EntitySet<IVBelegePositionenSerienNrItem>
	{
		#region Constructors

		public IVBelegePositionenSerienNrSet()
		{
		}

		#endregion

		#region Public Properties

		public override Type EntityType
		{
			get
			{
				return typeof(IVBelegePositionenSerienNrItem);
			}
		}

		#endregion

		#region CRUD

		/// <summary>
		/// Loads every row for one Mandant, with uncommittedSnapshot defaulting to false.
		/// </summary>
		public static IVBelegePositionenSerienNrSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static IVBelegePositionenSerienNrSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(IVBelegePositionenSerienNrItem.MandantFieldID, mandant);
			return Fetch(adapter, queryParameters);
		}

		public static IVBelegePositionenSerienNrSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<IVBelegePositionenSerienNrSet>(parameters);
		}

		/// <summary>
		/// Passes an equality predicate on all four key fields to FindFirst. The names are string
		/// literals whose values match the item's FieldID constants.
		/// </summary>
		public IVBelegePositionenSerienNrItem FindItem(System.Int32 zaehllisteID, System.Int32 position, System.Int16 mandant, System.String seriennummer)
		{
			PredicatePropertyCollection pkProperties = new PredicatePropertyCollection();
			pkProperties.AddEquals("ZaehllisteID", zaehllisteID);
			pkProperties.AddEquals("Position", position);
			pkProperties.AddEquals("Mandant", mandant);
			pkProperties.AddEquals("Seriennummer", seriennummer);
			return FindFirst(pkProperties);
		}

		/// <summary>
		/// Takes the key parts in the parent's order, Mandant first, and uses literal field names.
		/// Unlike the Mandant-only Fetch, it has no overload that defaults uncommittedSnapshot.
		/// </summary>
		public static IVBelegePositionenSerienNrSet Fetch(IEntityAdapter adapter, System.Int16 mandant, System.Int32 zaehllisteID, System.Int32 position, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter("Mandant", mandant);
			queryParameters.AddClauseParameter("ZaehllisteID", zaehllisteID);
			queryParameters.AddClauseParameter("Position", position);
			return Fetch(adapter, queryParameters);
		}

		#endregion
	}
}
