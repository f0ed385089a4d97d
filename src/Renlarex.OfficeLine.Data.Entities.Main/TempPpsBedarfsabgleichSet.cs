namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	
	using Renlarex.Core.ComponentModel;
	
	using Renlarex.OfficeLine.Data;


	/// <summary>
	/// <para>Represents a collection of <see cref="TempPpsBedarfsabgleichItem"/> objects.</para>
	/// <para>This is a serializable type.</para>
	/// </summary>
	[Serializable()]
	public class TempPpsBedarfsabgleichSet : EntitySet<TempPpsBedarfsabgleichItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsBedarfsabgleichSet" />
		/// class.
		/// </summary>
		public TempPpsBedarfsabgleichSet()
			: base()
		{
		}

#region Type-Specific
		/// <summary>
		/// Gets the type of the entity item in this collection.
		/// </summary>
		/// <value>
		/// <para>This member overrides <see cref="EntitySet.EntityType"/>.</para>
		/// </value>
		public override Type EntityType
		{
			get
			{
				// Must stay in step with the generic argument of the base class.
				return typeof(TempPpsBedarfsabgleichItem);
			}
		}

		/// <summary>
		/// Fetches all entities of the type and conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <returns></returns>
		public static TempPpsBedarfsabgleichSet Fetch(IEntityAdapter adapter)
		{
			// Defaults to committed data only.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches all entities of the type and conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="uncommittedSnapshot">Allows the return of non-committed data for a snapshot of the current data.</param>
		/// <returns></returns>
		public static TempPpsBedarfsabgleichSet Fetch(IEntityAdapter adapter, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			

			
			// No clause is added, so this loads every row of the table with no client or
			// connection filter.
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches all entities of the type and conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="parameters">Query parameters.</param>
		public static TempPpsBedarfsabgleichSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsBedarfsabgleichSet>(parameters);
		}

		/// <summary>
		/// Finds the specified item in this collection.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="verursacherPosID"></param>
		/// <returns></returns>
		public TempPpsBedarfsabgleichItem FindItem(System.Int32 connID, System.Int32 verursacherPosID)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			
			// Both key values must match; returns the first hit in the loaded set.
			predicates.AddEquals("ConnID", connID);
			predicates.AddEquals("VerursacherPosID", verursacherPosID);
						
			return base.FindFirst(predicates);
		}
#endregion
	}
}
