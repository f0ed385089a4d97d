using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region TempPpsPrintFaKopfSet
	/// <summary>
	/// Represents a type specific <see cref="EntitySet">data entity set</see> for the <see cref="TempPpsPrintFaKopfSet"/> entity.
	/// </summary>
	[Serializable]
	public class TempPpsPrintFaKopfSet: EntitySet<TempPpsPrintFaKopfItem>
	{
		#region Constructors and Destructor
		/// <summary>
		/// Initializes a new instance of <see cref="TempPpsPrintFaKopfSet"/> class.
		/// </summary>
		public TempPpsPrintFaKopfSet(): base()
		{
		}
		#endregion

		#region EntitySet<TempPpsPrintFaKopfItem> member overrides

		/// <summary>
		/// Gets the type of contained <see cref="EntityItem"/>.
		/// </summary>
		public override Type EntityType
		{
			// This must match the item's EntityType so the adapter builds items of the right class
			// for the set.
			get { return typeof(TempPpsPrintFaKopfItem); }
		}
		#endregion

		#region Static methods
		/// <summary>
		/// This method has the same effect as calling the <see cref="Fetch(IEntityAdapter,short,bool)"/>
		/// method with <i>uncommittedSnapshot</i> set to <b>false</b>.
		/// </summary>
		public static TempPpsPrintFaKopfSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Like the single-item Fetch, this defaults to a read without the uncommitted
			// snapshot.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches set of entities matching specified condition.
		/// </summary>
		/// <param name="adapter">The entity adapter instance to be used.</param>
		/// <param name="mandant">Condition for where clause to fetch set of entities.</param>
		/// <param name="uncommittedSnapshot">Specify <b>true</b> for uncommitted infrequent read, unrepeatable read or phantom may occur (nolock).</param>
		/// <returns>Fetched entity set.</returns>
		public static TempPpsPrintFaKopfSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only Mandant is filtered on here, so every ConnID and Position under that client is
			// returned. The literal must stay equal to MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches set of entities matching specified conditions.
		/// </summary>
		/// <param name="adapter">The entity adapter instance to be used.</param>
		/// <param name="parameters">Query parameters specifying the conditions to be evaluated while fetching the entities.</param>
		/// <returns>Fetched entity set.</returns>
		public static TempPpsPrintFaKopfSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsPrintFaKopfSet>(parameters);
		}

		/// <summary>
		/// Finds item matching specified condition.
		/// </summary>
		/// <param name="mandant">The value identifying item to be found.</param>
		/// <param name="connID">The value identifying item to be found.</param>
		/// <param name="position">The value identifying item to be found.</param>
		/// <returns>Found entity item, value of <b>null</b> if not found.</returns>
		public TempPpsPrintFaKopfItem FindItem(short mandant, int connID, short position)
		{
			// FindItem searches only the items already loaded into this set and does not query the
			// database.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection conditions = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			// These field name literals must match the item's FieldID constants, or the conditions
			// will match nothing.
			conditions.AddEquals("Mandant", mandant);
			conditions.AddEquals("ConnID", connID);
			conditions.AddEquals("Position", position);
			// FindFirst returns the first match, and null when no loaded item has the key.
			return FindFirst(conditions);
		}
		#endregion
	}
	#endregion
}
