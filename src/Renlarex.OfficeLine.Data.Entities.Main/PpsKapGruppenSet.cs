#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Collections.Generic;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Represents Set of entity <see cref="PpsKapGruppenItem"/>. 
	/// </summary>
	[Serializable]
	public class PpsKapGruppenSet : EntitySet<PpsKapGruppenItem>
	{
		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKapGruppenSet"/> class.
		/// </summary>
		public PpsKapGruppenSet(): base()
		{
		}
		#endregion Constructors


		#region Properties
		
		/// <summary>
		/// Gets the type of the entity this item represents.
		/// </summary>
		public override Type EntityType {
			// Items held by this set are PpsKapGruppenItem instances.
			get { return typeof(PpsKapGruppenItem); }
		}
		
		#endregion Properties
	
	
		#region Methods
		
		/// <summary>
		/// Fetches the <see cref="PpsKapGruppenSet"/> that contains all matching <see cref="PpsKapGruppenItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <returns>Returns instance of <see cref="PpsKapGruppenSet"/>.</returns>
		public static PpsKapGruppenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Lists all capacity groups of one company, including inactive ones, since Aktiv is
			// not filtered.
			return Fetch(adapter, mandant, false);
		}
	
		/// <summary>
		/// Fetches the <see cref="PpsKapGruppenSet"/> that contains all matching <see cref="PpsKapGruppenItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="uncommittedSnapshot">Set this to true to ignore any locks.</param>		/// <returns>Returns instance of <see cref="PpsKapGruppenSet"/>.</returns>
		public static PpsKapGruppenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			// When true, locks are ignored and uncommitted rows may appear.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// The company is the only filter condition.
			parameters.AddClauseParameter("Mandant", mandant);
			
			return Fetch(adapter, parameters);
		}
	
		/// <summary>
		/// Fetches the <see cref="PpsKapGruppenSet"/> that contains all matching <see cref="PpsKapGruppenItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="parameters">List of query parameters.</param>
		/// <returns>Returns instance of <see cref="PpsKapGruppenSet"/>.</returns>
		public static PpsKapGruppenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsKapGruppenSet>(parameters);	
		}

		/// <summary>
		/// Find Item by key 
		/// </summary>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="kapGruppe">Value for field <see cref="KapGruppe"/>.</param>
		/// <returns>Reference to <see cref="PpsKapGruppenItem" /> instance or null.</returns>
		public PpsKapGruppenItem FindItem(short mandant, string kapGruppe)
		{
			// Matching runs in memory over items already loaded, with no database access.
			PredicatePropertyCollection idPredicate = new PredicatePropertyCollection();
			idPredicate.AddEquals("Mandant", mandant);
			idPredicate.AddEquals("KapGruppe", kapGruppe);
			// Returns null when no loaded item has both key values.
			return FindFirst(idPredicate);
		}
		
		#endregion Methods
	}
}
