namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	
	using Renlarex.Core.ComponentModel;
	
	using Renlarex.OfficeLine.Data;


	/// <summary>
	/// <para>Represents a collection of <see cref="TempPpsEkBelegePosFaMengenItem"/> objects.</para>
	/// <para>This is a serializable type.</para>
	/// </summary>
	[Serializable()]
	public class TempPpsEkBelegePosFaMengenSet : EntitySet<TempPpsEkBelegePosFaMengenItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsEkBelegePosFaMengenSet" />
		/// class.
		/// </summary>
		public TempPpsEkBelegePosFaMengenSet()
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
				return typeof(TempPpsEkBelegePosFaMengenItem);
			}
		}

		/// <summary>
		/// Fetches all entities of the type and conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public static TempPpsEkBelegePosFaMengenSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Defaults to committed data only.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches all entities of the type and conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">Allows the return of non-committed data for a snapshot of the current data.</param>
		/// <returns></returns>
		public static TempPpsEkBelegePosFaMengenSet Fetch(IEntityAdapter adapter, System.Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Filters by client only, so rows of every connection for that client are returned.
			parameters.AddClauseParameter("Mandant", mandant);
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches all entities of the type and conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="parameters">Query parameters.</param>
		public static TempPpsEkBelegePosFaMengenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsEkBelegePosFaMengenSet>(parameters);
		}

		/// <summary>
		/// Finds the specified item in this collection.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="mandant"></param>
		/// <param name="artikelnummer"></param>
		/// <param name="belPosIDFa"></param>
		/// <returns></returns>
		public TempPpsEkBelegePosFaMengenItem FindItem(System.Int32 connID, System.Int16 mandant, System.String artikelnummer, System.Int32 belPosIDFa)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			
			// All four key values must match; returns the first hit in the loaded set.
			predicates.AddEquals("ConnID", connID);
			predicates.AddEquals("Mandant", mandant);
			predicates.AddEquals("Artikelnummer", artikelnummer);
			predicates.AddEquals("BelPosIDFa", belPosIDFa);
						
			return base.FindFirst(predicates);
		}
#endregion
	}
}
