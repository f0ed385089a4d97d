namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	
	using Renlarex.Core.ComponentModel;
	
	using Renlarex.OfficeLine.Data;


	/// <summary>
	/// <para>Represents a collection of <see cref="TempPpsEKBelegeMatBeigestelltItem"/> objects.</para>
	/// <para>This is a serializable type.</para>
	/// </summary>
	[Serializable()]
	public class TempPpsEKBelegeMatBeigestelltSet : EntitySet<TempPpsEKBelegeMatBeigestelltItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsEKBelegeMatBeigestelltSet" />
		/// class.
		/// </summary>
		public TempPpsEKBelegeMatBeigestelltSet()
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
				return typeof(TempPpsEKBelegeMatBeigestelltItem);
			}
		}

		/// <summary>
		/// Fetches all entities of the type and conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public static TempPpsEKBelegeMatBeigestelltSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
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
		public static TempPpsEKBelegeMatBeigestelltSet Fetch(IEntityAdapter adapter, System.Int16 mandant, Boolean uncommittedSnapshot)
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
		public static TempPpsEKBelegeMatBeigestelltSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsEKBelegeMatBeigestelltSet>(parameters);
		}

		/// <summary>
		/// Finds the specified item in this collection.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="mandant"></param>
		/// <param name="belID"></param>
		/// <param name="belPosID"></param>
		/// <param name="vorPosID"></param>
		/// <param name="belIDFa"></param>
		/// <param name="belPosIDFa"></param>
		/// <param name="belIDFaVerursacher"></param>
		/// <param name="belPosIDFaVerursacher"></param>
		/// <param name="artikelnummer"></param>
		/// <returns></returns>
		public TempPpsEKBelegeMatBeigestelltItem FindItem(System.Int32 connID, System.Int16 mandant, System.Int32 belID, System.Int32 belPosID, System.Int32 vorPosID, System.Int32 belIDFa, System.Int32 belPosIDFa, System.Int32 belIDFaVerursacher, System.Int32 belPosIDFaVerursacher, System.String artikelnummer)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			
			// All ten values must match exactly; returns the first hit in the loaded set.
			predicates.AddEquals("ConnID", connID);
			predicates.AddEquals("Mandant", mandant);
			predicates.AddEquals("BelID", belID);
			predicates.AddEquals("BelPosID", belPosID);
			predicates.AddEquals("VorPosID", vorPosID);
			predicates.AddEquals("BelIDFa", belIDFa);
			predicates.AddEquals("BelPosIDFa", belPosIDFa);
			predicates.AddEquals("BelIDFaVerursacher", belIDFaVerursacher);
			predicates.AddEquals("BelPosIDFaVerursacher", belPosIDFaVerursacher);
			predicates.AddEquals("Artikelnummer", artikelnummer);
						
			return base.FindFirst(predicates);
		}
#endregion
	}
}
