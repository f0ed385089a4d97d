namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	
	using Renlarex.Core.ComponentModel;
	
	using Renlarex.OfficeLine.Data;


	/// <summary>
	/// <para>Represents a collection of <see cref="TempPpsBdeFaBelegeItem"/> objects.</para>
	/// <para>This is a serializable type.</para>
	/// </summary>
	[Serializable()]
	public class TempPpsBdeFaBelegeSet : EntitySet<TempPpsBdeFaBelegeItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsBdeFaBelegeSet" />
		/// class.
		/// </summary>
		public TempPpsBdeFaBelegeSet()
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
				// Sets of this type expect to be filled with TempPpsBdeFaBelegeItem rows; changing
				// the returned type without changing the generic argument would make the two
				// disagree.
				return typeof(TempPpsBdeFaBelegeItem);
			}
		}

		/// <summary>
		/// Fetches all entities of the type and conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public static TempPpsBdeFaBelegeSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Defaults to committed data only; callers that must see their own uncommitted rows
			// use the overload with the flag.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches all entities of the type and conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">Allows the return of non-committed data for a snapshot of the current data.</param>
		/// <returns></returns>
		public static TempPpsBdeFaBelegeSet Fetch(IEntityAdapter adapter, System.Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// The column name is a literal here rather than a field constant, so renaming the
			// Mandant column requires editing this string by hand.
			parameters.AddClauseParameter("Mandant", mandant);
			
			// Only the client filter is applied, so all rows of that client are returned, whatever
			// their ConnId.
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches all entities of the type and conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="parameters">Query parameters.</param>
		public static TempPpsBdeFaBelegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsBdeFaBelegeSet>(parameters);
		}

		/// <summary>
		/// Finds the specified item in this collection.
		/// </summary>
		/// <param name="belId"></param>
		/// <param name="belPosId"></param>
		/// <param name="belAgPosId"></param>
		/// <param name="mandant"></param>
		/// <param name="connId"></param>
		/// <returns></returns>
		public TempPpsBdeFaBelegeItem FindItem(System.Int32 belId, System.Int32 belPosId, System.Int32 belAgPosId, System.Int16 mandant, System.Int32 connId)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			
			// These literal names are matched against item properties, so they must follow the
			// property spelling (BelId, ConnId) rather than the column spelling used in other
			// tables.
			predicates.AddEquals("BelId", belId);
			predicates.AddEquals("BelPosId", belPosId);
			predicates.AddEquals("BelAgPosId", belAgPosId);
			predicates.AddEquals("Mandant", mandant);
			predicates.AddEquals("ConnId", connId);
						
			// All five values must match; returns the first hit, so if duplicates exist in the
			// set, later ones are never returned.
			return base.FindFirst(predicates);
		}
#endregion
	}
}
