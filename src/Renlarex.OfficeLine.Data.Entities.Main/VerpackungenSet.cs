namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	
	#region VerpackungenSet class
	
	/// <summary>Represents a list of <see cref="VerpackungenItem"/> entity objects.</summary>
	[Serializable]
	public class VerpackungenSet : EntitySet<VerpackungenItem>
	{
		#region Constructors
		
		/// <summary>Initializes a new instance of the <see cref="VerpackungenSet"/> class.</summary>
		public VerpackungenSet() : base()
		{
		}
		
		#endregion
		
		/// <summary>Gets the data type of the business item implemented by this instance.</summary>
		public override System.Type EntityType
		{
			// Tells the base set which item type its rows are, so it must name the same type as
			// the generic argument.
			get { return typeof(VerpackungenItem); }
		}
		
		#region Fetch methods
		
		/// <summary>Initializes a new instance of the <see cref="VerpackungenSet"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> field.</param>
		/// <returns>A <see cref="VerpackungenSet"/> object filled with data or an empty list if no entity can be retrieved.</returns>
		public static VerpackungenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to a non-snapshot read of every packaging for the company.
			return VerpackungenSet.Fetch(adapter, mandant, false);
		}
		
		/// <summary>Initializes a new instance of the <see cref="VerpackungenSet"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> field.</param>
		/// <param name="uncommittedSnapshot">A <see cref="T:Boolean"/> that determines if the item returned should be the snapshot from cache 
		/// (if exists) or if the item should act as a snapshot of the cache or the database in order to refresh the cache.</param>
		/// <returns>A <see cref="VerpackungenSet"/> object filled with data or an empty list if no entity can be retrieved.</returns>
		public static VerpackungenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Only the company is filtered; the set holds all packagings of that company, whatever
			// their validity dates.
			parameters.AddClauseParameter(VerpackungenItem.MandantFieldID, mandant);
			
			return VerpackungenSet.Fetch(adapter, parameters);
		}
		
		/// <summary>Initializes a new instance of the <see cref="VerpackungenSet"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="parameters">The parameters.</param>
		/// <returns>A <see cref="VerpackungenSet"/> object filled with data or an empty list if no entity can be retrieved.</returns>
		public static VerpackungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds the whole set; with no matching rows an empty set comes back
			// rather than null.
			return (VerpackungenSet)adapter.Fetch<VerpackungenSet>(parameters);
		}
		
		#endregion
		
		#region Lookup methods
		
		/// <summary>Locates the primary key in the set.</summary>
		/// <param name="verpackung">A <see cref="T:String"/> that represents the value of the <see cref="Verpackung"/> associated column.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> associated field.</param>
		/// <returns>The object found in the collection, or null if it is not present.</returns>
		public VerpackungenItem FindItem(string verpackung, short mandant)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection parameters = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			// The search runs over items already loaded in this set and does not query the
			// database; an item outside the loaded company is not found.
			parameters.AddEquals(VerpackungenItem.VerpackungFieldID, verpackung);
			parameters.AddEquals(VerpackungenItem.MandantFieldID, mandant);
			// Returns the first match only; with a full key at most one item should match.
			return this.FindFirst(parameters);
		}
		
		#endregion
	}
	
	#endregion
	
}
