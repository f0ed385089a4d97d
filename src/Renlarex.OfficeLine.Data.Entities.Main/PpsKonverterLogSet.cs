#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Collections.Generic;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Represents Set of entity <see cref="PpsKonverterLogItem"/>. 
	/// </summary>
	[Serializable]
	public class PpsKonverterLogSet : EntitySet<PpsKonverterLogItem>
	{
		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKonverterLogSet"/> class.
		/// </summary>
		public PpsKonverterLogSet(): base()
		{
		}
		#endregion Constructors


		#region Properties
		
		/// <summary>
		/// Gets the type of the entity this item represents.
		/// </summary>
		public override Type EntityType {
			get { return typeof(PpsKonverterLogItem); }
		}
		
		#endregion Properties
	
	
		#region Methods
		
		/// <summary>
		/// Fetches the <see cref="PpsKonverterLogSet"/> that contains all matching <see cref="PpsKonverterLogItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <returns>Returns instance of <see cref="PpsKonverterLogSet"/>.</returns>
		public static PpsKonverterLogSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Lists every log entry of one company with a normal locked read.
			return Fetch(adapter, mandant, false);
		}
	
		/// <summary>
		/// Fetches the <see cref="PpsKonverterLogSet"/> that contains all matching <see cref="PpsKonverterLogItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="uncommittedSnapshot">Set this to true to ignore any locks.</param>		/// <returns>Returns instance of <see cref="PpsKonverterLogSet"/>.</returns>
		public static PpsKonverterLogSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Filters by company only; no date or converter filter is applied.
			parameters.AddClauseParameter("Mandant", mandant);
			
			return Fetch(adapter, parameters);
		}
	
		/// <summary>
		/// Fetches the <see cref="PpsKonverterLogSet"/> that contains all matching <see cref="PpsKonverterLogItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="parameters">List of query parameters.</param>
		/// <returns>Returns instance of <see cref="PpsKonverterLogSet"/>.</returns>
		public static PpsKonverterLogSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter fills and returns the set.
			return adapter.Fetch<PpsKonverterLogSet>(parameters);	
		}

		/// <summary>
		/// Find Item by key 
		/// </summary>
		/// <param name="logID">Value for field <see cref="LogID"/>.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <returns>Reference to <see cref="PpsKonverterLogItem" /> instance or null.</returns>
		public PpsKonverterLogItem FindItem(int logID, short mandant)
		{
			// Searches only the loaded entries in memory.
			PredicatePropertyCollection idPredicate = new PredicatePropertyCollection();
			idPredicate.AddEquals("LogID", logID);
			idPredicate.AddEquals("Mandant", mandant);
			// Returns null if no loaded entry matches both values.
			return FindFirst(idPredicate);
		}
		
		#endregion Methods
	}
}
