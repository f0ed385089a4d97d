#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Collections.Generic;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Represents Set of entity <see cref="PpsKapGruppenRessourcenItem"/>. 
	/// </summary>
	[Serializable]
	public class PpsKapGruppenRessourcenSet : EntitySet<PpsKapGruppenRessourcenItem>
	{
		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKapGruppenRessourcenSet"/> class.
		/// </summary>
		public PpsKapGruppenRessourcenSet(): base()
		{
		}
		#endregion Constructors


		#region Properties
		
		/// <summary>
		/// Gets the type of the entity this item represents.
		/// </summary>
		public override Type EntityType {
			// Items held by this set are PpsKapGruppenRessourcenItem instances.
			get { return typeof(PpsKapGruppenRessourcenItem); }
		}
		
		#endregion Properties
	
	
		#region Methods
		
		/// <summary>
		/// Fetches the <see cref="PpsKapGruppenRessourcenSet"/> that contains all matching <see cref="PpsKapGruppenRessourcenItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <returns>Returns instance of <see cref="PpsKapGruppenRessourcenSet"/>.</returns>
		public static PpsKapGruppenRessourcenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Lists every resource assignment of one company with a normal locked read.
			return Fetch(adapter, mandant, false);
		}
	
		/// <summary>
		/// Fetches the <see cref="PpsKapGruppenRessourcenSet"/> that contains all matching <see cref="PpsKapGruppenRessourcenItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="uncommittedSnapshot">Set this to true to ignore any locks.</param>		/// <returns>Returns instance of <see cref="PpsKapGruppenRessourcenSet"/>.</returns>
		public static PpsKapGruppenRessourcenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			// When true, the listing ignores locks and may include uncommitted rows.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Filters only by company; every capacity group and resource type of that company is
			// returned.
			parameters.AddClauseParameter("Mandant", mandant);
			
			return Fetch(adapter, parameters);
		}
	
		/// <summary>
		/// Fetches the <see cref="PpsKapGruppenRessourcenSet"/> that contains all matching <see cref="PpsKapGruppenRessourcenItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="parameters">List of query parameters.</param>
		/// <returns>Returns instance of <see cref="PpsKapGruppenRessourcenSet"/>.</returns>
		public static PpsKapGruppenRessourcenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter fills and returns the set.
			return adapter.Fetch<PpsKapGruppenRessourcenSet>(parameters);	
		}

		/// <summary>
		/// Find Item by key 
		/// </summary>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="ressourceTyp">Value for field <see cref="RessourceTyp"/>.</param>
		/// <param name="ressourceNummer">Value for field <see cref="RessourceNummer"/>.</param>
		/// <param name="kapGruppe">Value for field <see cref="KapGruppe"/>.</param>
		/// <returns>Reference to <see cref="PpsKapGruppenRessourcenItem" /> instance or null.</returns>
		public PpsKapGruppenRessourcenItem FindItem(short mandant, short ressourceTyp, string ressourceNummer, string kapGruppe)
		{
			// Searches the items already loaded in this set and does not query the database.
			PredicatePropertyCollection idPredicate = new PredicatePropertyCollection();
			idPredicate.AddEquals("Mandant", mandant);
			idPredicate.AddEquals("RessourceTyp", ressourceTyp);
			idPredicate.AddEquals("RessourceNummer", ressourceNummer);
			idPredicate.AddEquals("KapGruppe", kapGruppe);
			// FindFirst returns the first match, or null when none of the loaded items has this
			// key.
			return FindFirst(idPredicate);
		}
		
		#endregion Methods
	}
}
