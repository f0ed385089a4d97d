namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;
	
	
	/// <summary>
	/// Defines a strongly typed <see cref="EntityBase{TempRAVPosReportItem}">EntityBase</see> collection of <see cref="TempRAVPosReportItem">TempRAVPosReportItem</see> objects.
	/// </summary>
	[global::System.Serializable()]
	public class TempRAVPosReportSet : EntitySet<TempRAVPosReportItem>
	{
		
		/// <summary>
		/// Initializes a new instance of the <see cref="TempRAVPosReportSet" /> class.
		/// </summary>
		public TempRAVPosReportSet() : 
				base()
		{
		}
		
		/// <summary>
		/// Gets the entity type.
		/// </summary>
		public override global::System.Type EntityType
		{
			// Sets report the item type, not their own, so the base collection knows which entity
			// it holds.
			get
			{
				return typeof(TempRAVPosReportItem);
			}
		}
		#region Fetch Methods
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use for database operations.</param>
		/// <param name="mandant">A <see cref="short" /> object.</param>
		public static TempRAVPosReportSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to a locked read; the overload with a flag can skip lock waiting.
			return TempRAVPosReportSet.Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use for database operations.</param>
		/// <param name="mandant">A <see cref="short" /> object.</param>
		/// <param name="uncommittedSnapshot">Whether to ignore lock state.</param>
		public static TempRAVPosReportSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters only by Mandant, so the set holds rows of every connection, contract, mode
			// and position for that client.
			parameters.AddClauseParameter("Mandant", mandant);
			return TempRAVPosReportSet.Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The IEntityAdapter to use for database operations.</param>
		/// <param name="parameters">A QueryParameterList used to drive the Fetch.</param>
		public static TempRAVPosReportSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Any QueryParameterList may be passed, so callers can add further clauses beyond
			// Mandant.
			return adapter.Fetch<TempRAVPosReportSet>(parameters);
		}
		
		#endregion Fetch Methods
		
		#region Find Methods 
		
		/// <summary>
		/// Finds the specified items in the <see cref="EntityBase{TempRAVPosReportItem}">EntityBase</see>.
		/// </summary>
		/// <param name="connID">A <see cref="int" /> object.</param>
		/// <param name="rahmenID">A <see cref="int" /> object.</param>
		/// <param name="mode">A <see cref="short" /> object.</param>
		/// <param name="reportPosID">A <see cref="int" /> object.</param>
		/// <param name="mandant">A <see cref="short" /> object.</param>
		public TempRAVPosReportItem FindItem(int connID, int rahmenID, short mode, int reportPosID, short mandant)
		{
			// Searches the already loaded items in memory, not the database; an item that was
			// never fetched into this set is not found.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("ConnID", connID);
			predicates.AddEquals("RahmenID", rahmenID);
			predicates.AddEquals("Mode", mode);
			predicates.AddEquals("ReportPosID", reportPosID);
			predicates.AddEquals("Mandant", mandant);
			// FindFirst returns the first match, so if the set holds duplicates of a key only one
			// is returned.
			return this.FindFirst(predicates);
		}
		
		#endregion Find Methods 
	}
}
