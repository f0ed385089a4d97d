/*
 * Collection type for position items. It is loaded either for a whole Mandant or from arbitrary
 * query parameters passed to the adapter, and FindItem locates one item of the set by its
 * three-part key.
 */
using System;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a set of IVBelegePositionenItem items.
	/// </summary>
	[Serializable()]
	public class IVBelegePositionenSet : EntitySet<IVBelegePositionenItem>
	{
		#region Constructors

		public IVBelegePositionenSet()
		{
		}

		#endregion

		#region Public Properties

		public override Type EntityType
		{
			get
			{
				return typeof(IVBelegePositionenItem);
			}
		}

		#endregion

		#region CRUD

		public static IVBelegePositionenSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// One equality clause on Mandant; the literal name matches
		/// IVBelegePositionenItem.MandantFieldID.
		/// </summary>
		public static IVBelegePositionenSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, queryParameters);
		}

		public static IVBelegePositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<IVBelegePositionenSet>(parameters);
		}

		/// <summary>
		/// Passes equality on Mandant, ZaehllisteID and Position to FindFirst. The names are
		/// literals, so they must be kept in step with the item's FieldID constants.
		/// </summary>
		public IVBelegePositionenItem FindItem(System.Int16 mandant, System.Int32 zaehllisteID, System.Int32 position)
		{
			PredicatePropertyCollection pkProperties = new PredicatePropertyCollection();
			pkProperties.AddEquals("Mandant", mandant);
			pkProperties.AddEquals("ZaehllisteID", zaehllisteID);
			pkProperties.AddEquals("Position", position);
			return FindFirst(pkProperties);
		}

		#endregion
	}
}
