namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	
	#region VertreterSet class
	
	/// <summary>Represents a list of <see cref="VertreterItem"/> entity objects.</summary>
	[Serializable]
	public class VertreterSet : EntitySet<VertreterItem>
	{
		#region Constructors
		
		/// <summary>Initializes a new instance of the <see cref="VertreterSet"/> class.</summary>
		public VertreterSet() : base()
		{
		}
		
		#endregion
		
		/// <summary>Gets the data type of the business item implemented by this instance.</summary>
		public override System.Type EntityType
		{
			// Must name the same type as the generic argument so the base set builds the right
			// rows.
			get { return typeof(VertreterItem); }
		}
		
		#region Fetch methods
		
		/// <summary>Initializes a new instance of the <see cref="VertreterSet"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> field.</param>
		/// <returns>A <see cref="VertreterSet"/> object filled with data or an empty list if no entity can be retrieved.</returns>
		public static VertreterSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to a non-snapshot read of all representatives of the company.
			return VertreterSet.Fetch(adapter, mandant, false);
		}
		
		/// <summary>Initializes a new instance of the <see cref="VertreterSet"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> field.</param>
		/// <param name="uncommittedSnapshot">A <see cref="T:Boolean"/> that determines if the item returned should be the snapshot from cache 
		/// (if exists) or if the item should act as a snapshot of the cache or the database in order to refresh the cache.</param>
		/// <returns>A <see cref="VertreterSet"/> object filled with data or an empty list if no entity can be retrieved.</returns>
		public static VertreterSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Only the company is filtered, so inactive representatives are included as well.
			parameters.AddClauseParameter(VertreterItem.MandantFieldID, mandant);
			
			return VertreterSet.Fetch(adapter, parameters);
		}
		
		/// <summary>Initializes a new instance of the <see cref="VertreterSet"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="parameters">The parameters.</param>
		/// <returns>A <see cref="VertreterSet"/> object filled with data or an empty list if no entity can be retrieved.</returns>
		public static VertreterSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// No matching rows yields an empty set rather than null.
			return (VertreterSet)adapter.Fetch<VertreterSet>(parameters);
		}
		
		#endregion
		
		#region Lookup methods
		
		/// <summary>Locates the primary key in the set.</summary>
		/// <param name="vertreternummer">A <see cref="T:String"/> that represents the value of the <see cref="Vertreternummer"/> associated column.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> associated field.</param>
		/// <returns>The object found in the collection, or null if it is not present.</returns>
		public VertreterItem FindItem(string vertreternummer, short mandant)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection parameters = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			// Searches only the items already loaded in this set; no database query is made.
			parameters.AddEquals(VertreterItem.VertreternummerFieldID, vertreternummer);
			parameters.AddEquals(VertreterItem.MandantFieldID, mandant);
			// Returns the first match, or null when the key is not among the loaded items.
			return this.FindFirst(parameters);
		}
		
		#endregion
	}
	
	#endregion
	
}
