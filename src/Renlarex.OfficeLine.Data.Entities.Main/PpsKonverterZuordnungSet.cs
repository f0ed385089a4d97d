#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Collections.Generic;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Represents Set of entity <see cref="PpsKonverterZuordnungItem"/>. 
	/// </summary>
	[Serializable]
	public class PpsKonverterZuordnungSet : EntitySet<PpsKonverterZuordnungItem>
	{
		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKonverterZuordnungSet"/> class.
		/// </summary>
		public PpsKonverterZuordnungSet(): base()
		{
		}
		#endregion Constructors


		#region Properties
		
		/// <summary>
		/// Gets the type of the entity this item represents.
		/// </summary>
		public override Type EntityType {
			// Items held by this set are PpsKonverterZuordnungItem instances.
			get { return typeof(PpsKonverterZuordnungItem); }
		}
		
		#endregion Properties
	
	
		#region Methods
		
		/// <summary>
		/// Fetches the <see cref="PpsKonverterZuordnungSet"/> that contains all matching <see cref="PpsKonverterZuordnungItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <returns>Returns instance of <see cref="PpsKonverterZuordnungSet"/>.</returns>
		public static PpsKonverterZuordnungSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Lists all assignments of one company across every converter and import server.
			return Fetch(adapter, mandant, false);
		}
	
		/// <summary>
		/// Fetches the <see cref="PpsKonverterZuordnungSet"/> that contains all matching <see cref="PpsKonverterZuordnungItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="uncommittedSnapshot">Set this to true to ignore any locks.</param>		/// <returns>Returns instance of <see cref="PpsKonverterZuordnungSet"/>.</returns>
		public static PpsKonverterZuordnungSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// The company is the only filter condition.
			parameters.AddClauseParameter("Mandant", mandant);
			
			return Fetch(adapter, parameters);
		}
	
		/// <summary>
		/// Fetches the <see cref="PpsKonverterZuordnungSet"/> that contains all matching <see cref="PpsKonverterZuordnungItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="parameters">List of query parameters.</param>
		/// <returns>Returns instance of <see cref="PpsKonverterZuordnungSet"/>.</returns>
		public static PpsKonverterZuordnungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter fills and returns the set.
			return adapter.Fetch<PpsKonverterZuordnungSet>(parameters);	
		}

		/// <summary>
		/// Find Item by key 
		/// </summary>
		/// <param name="konvertertyp">Value for field <see cref="Konvertertyp"/>.</param>
		/// <param name="konvertername">Value for field <see cref="Konvertername"/>.</param>
		/// <param name="importserverId">Value for field <see cref="ImportserverId"/>.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <returns>Reference to <see cref="PpsKonverterZuordnungItem" /> instance or null.</returns>
		public PpsKonverterZuordnungItem FindItem(string konvertertyp, string konvertername, int importserverId, short mandant)
		{
			// In-memory search over loaded assignments, with no database access.
			PredicatePropertyCollection idPredicate = new PredicatePropertyCollection();
			idPredicate.AddEquals("Konvertertyp", konvertertyp);
			idPredicate.AddEquals("Konvertername", konvertername);
			idPredicate.AddEquals("ImportserverId", importserverId);
			idPredicate.AddEquals("Mandant", mandant);
			// Returns null when no loaded assignment matches all four values.
			return FindFirst(idPredicate);
		}
		#endregion Methods
		#region  Entity Specific Code
		
		/// <summary>
		/// Fetches the <see cref="PpsKonverterZuordnungSet"/> that contains all matching <see cref="PpsKonverterZuordnungItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="konvertername">Value for field <see cref="Konvertername"/>.</param>
		/// <param name="konvertertyp">Value for field <see cref="Konvertertyp"/>.</param>
		/// <param name="uncommittedSnapshot">Set this to true to ignore any locks.</param>		/// <returns>Returns instance of <see cref="PpsKonverterZuordnungSet"/>.</returns>
		public static PpsKonverterZuordnungSet Fetch(IEntityAdapter adapter, string konvertername, string konvertertyp, bool uncommittedSnapshot)
		{
			// This overload takes name before type, unlike FindItem and the item constructor;
			// PpsKonverterItem relies on this order when it loads its children.
			QueryParameterList parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Filters by converter only, so the result spans all companies and import servers.
			parameters.AddClauseParameter("Konvertername", konvertername);
			parameters.AddClauseParameter("Konvertertyp", konvertertyp);
			
			return Fetch(adapter, parameters);
		}
		#endregion EntitySpecific
	}
}
