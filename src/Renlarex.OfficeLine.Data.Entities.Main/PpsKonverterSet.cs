#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Collections.Generic;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Represents Set of entity <see cref="PpsKonverterItem"/>. 
	/// </summary>
	[Serializable]
	public class PpsKonverterSet : EntitySet<PpsKonverterItem>
	{
		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKonverterSet"/> class.
		/// </summary>
		public PpsKonverterSet(): base()
		{
		}
		#endregion Constructors


		#region Properties
		
		/// <summary>
		/// Gets the type of the entity this item represents.
		/// </summary>
		public override Type EntityType {
			get { return typeof(PpsKonverterItem); }
		}
		
		#endregion Properties
	
	
		#region Methods
		
		/// <summary>
		/// Fetches the <see cref="PpsKonverterSet"/> that contains all matching <see cref="PpsKonverterItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <returns>Returns instance of <see cref="PpsKonverterSet"/>.</returns>
		public static PpsKonverterSet Fetch(IEntityAdapter adapter)
		{
			// Converters have no company field, so this overload lists all of them.
			return Fetch(adapter, false);
		}
	
		/// <summary>
		/// Fetches the <see cref="PpsKonverterSet"/> that contains all matching <see cref="PpsKonverterItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="uncommittedSnapshot">Set this to true to ignore any locks.</param>		/// <returns>Returns instance of <see cref="PpsKonverterSet"/>.</returns>
		public static PpsKonverterSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameters are added, so every converter row is fetched.
			QueryParameterList parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			
			return Fetch(adapter, parameters);
		}
	
		/// <summary>
		/// Fetches the <see cref="PpsKonverterSet"/> that contains all matching <see cref="PpsKonverterItem"/>. 
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="parameters">List of query parameters.</param>
		/// <returns>Returns instance of <see cref="PpsKonverterSet"/>.</returns>
		public static PpsKonverterSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter fills and returns the set.
			return adapter.Fetch<PpsKonverterSet>(parameters);	
		}

		/// <summary>
		/// Find Item by key 
		/// </summary>
		/// <param name="konvertername">Value for field <see cref="Konvertername"/>.</param>
		/// <param name="konvertertyp">Value for field <see cref="Konvertertyp"/>.</param>
		/// <returns>Reference to <see cref="PpsKonverterItem" /> instance or null.</returns>
		public PpsKonverterItem FindItem(string konvertername, string konvertertyp)
		{
			// In-memory search over the loaded converters only.
			PredicatePropertyCollection idPredicate = new PredicatePropertyCollection();
			idPredicate.AddEquals("Konvertername", konvertername);
			idPredicate.AddEquals("Konvertertyp", konvertertyp);
			// Returns null when neither loaded converter has both values.
			return FindFirst(idPredicate);
		}
		
		#endregion Methods
	}
}
