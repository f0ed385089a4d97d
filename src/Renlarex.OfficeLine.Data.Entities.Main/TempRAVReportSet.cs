namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;
	
	
	/// <summary>
	/// Defines a strongly typed <see cref="EntityBase{TempRAVReportItem}">EntityBase</see> collection of <see cref="TempRAVReportItem">TempRAVReportItem</see> objects.
	/// </summary>
	[global::System.Serializable()]
	public class TempRAVReportSet : EntitySet<TempRAVReportItem>
	{
		
		/// <summary>
		/// Initializes a new instance of the <see cref="TempRAVReportSet" /> class.
		/// </summary>
		public TempRAVReportSet() : 
				base()
		{
		}
		
		/// <summary>
		/// Gets the entity type.
		/// </summary>
		public override global::System.Type EntityType
		{
			get
			{
				// Reports the item type so the base set knows what it contains.
				return typeof(TempRAVReportItem);
			}
		}
		#region Fetch Methods
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use for database operations.</param>
		/// <param name="mandant">A <see cref="short" /> object.</param>
		public static TempRAVReportSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return TempRAVReportSet.Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use for database operations.</param>
		/// <param name="mandant">A <see cref="short" /> object.</param>
		/// <param name="uncommittedSnapshot">Whether to ignore lock state.</param>
		public static TempRAVReportSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Restricts the set to one Mandant; rows of all connections and contracts for that
			// client are loaded.
			parameters.AddClauseParameter("Mandant", mandant);
			return TempRAVReportSet.Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The IEntityAdapter to use for database operations.</param>
		/// <param name="parameters">A QueryParameterList used to drive the Fetch.</param>
		public static TempRAVReportSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempRAVReportSet>(parameters);
		}
		
		#endregion Fetch Methods
		
		#region Find Methods 
		
		/// <summary>
		/// Finds the specified items in the <see cref="EntityBase{TempRAVReportItem}">EntityBase</see>.
		/// </summary>
		/// <param name="connID">A <see cref="int" /> object.</param>
		/// <param name="rahmenID">A <see cref="int" /> object.</param>
		/// <param name="mode">A <see cref="short" /> object.</param>
		/// <param name="mandant">A <see cref="short" /> object.</param>
		public TempRAVReportItem FindItem(int connID, int rahmenID, short mode, short mandant)
		{
			// Matches only within items already loaded into this set; no database query is made.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("ConnID", connID);
			predicates.AddEquals("RahmenID", rahmenID);
			predicates.AddEquals("Mode", mode);
			predicates.AddEquals("Mandant", mandant);
			return this.FindFirst(predicates);
		}
		
		#endregion Find Methods 
	}
}
