namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;
	
	
	/// <summary>
	/// Defines a strongly typed <see cref="EntityBase{TempSaldenbestaetigungItem}">EntityBase</see> collection of <see cref="TempSaldenbestaetigungItem">TempSaldenbestaetigungItem</see> objects.
	/// </summary>
	[global::System.Serializable()]
	public class TempSaldenbestaetigungSet : EntitySet<TempSaldenbestaetigungItem>
	{
		
		/// <summary>
		/// Initializes a new instance of the <see cref="TempSaldenbestaetigungSet" /> class.
		/// </summary>
		public TempSaldenbestaetigungSet() : 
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
				return typeof(TempSaldenbestaetigungItem);
			}
		}
		#region Fetch Methods
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use for database operations.</param>
		public static TempSaldenbestaetigungSet Fetch(IEntityAdapter adapter)
		{
			// No filter is applied, so this loads every row of the table across all connections.
			return TempSaldenbestaetigungSet.Fetch(adapter, false);
		}
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use for database operations.</param>
		/// <param name="uncommittedSnapshot">Whether to ignore lock state.</param>
		public static TempSaldenbestaetigungSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// No clause parameter is added; only the lock setting shapes the query.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return TempSaldenbestaetigungSet.Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The IEntityAdapter to use for database operations.</param>
		/// <param name="parameters">A QueryParameterList used to drive the Fetch.</param>
		public static TempSaldenbestaetigungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempSaldenbestaetigungSet>(parameters);
		}
		
		#endregion Fetch Methods
		
		#region Find Methods 
		
		/// <summary>
		/// Finds the specified items in the <see cref="EntityBase{TempSaldenbestaetigungItem}">EntityBase</see>.
		/// </summary>
		/// <param name="connID">A <see cref="int" /> object.</param>
		/// <param name="adresse">A <see cref="int" /> object.</param>
		/// <param name="ktoKo">A <see cref="string" /> object.</param>
		public TempSaldenbestaetigungItem FindItem(int connID, int adresse, string ktoKo)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("ConnID", connID);
			predicates.AddEquals("Adresse", adresse);
			// The KtoKo string is compared as it stands against loaded items; the search stays in
			// memory.
			predicates.AddEquals("KtoKo", ktoKo);
			return this.FindFirst(predicates);
		}
		
		#endregion Find Methods 
	}
}
