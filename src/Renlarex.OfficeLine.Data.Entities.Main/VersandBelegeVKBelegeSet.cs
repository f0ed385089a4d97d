namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	
	#region VersandBelegeVKBelegeSet class
	
	/// <summary>Represents a list of <see cref="VersandBelegeVKBelegeItem"/> entity objects.</summary>
	[Serializable]
	public class VersandBelegeVKBelegeSet : EntitySet<VersandBelegeVKBelegeItem>
	{
		#region Constructors
		
		/// <summary>Initializes a new instance of the <see cref="VersandBelegeVKBelegeSet"/> class.</summary>
		public VersandBelegeVKBelegeSet() : base()
		{
		}
		
		#endregion
		
		/// <summary>Gets the data type of the business item implemented by this instance.</summary>
		public override System.Type EntityType
		{
			// Must match the generic item type so the base set creates rows of the right class.
			get { return typeof(VersandBelegeVKBelegeItem); }
		}
		
		#region Fetch methods
		
		/// <summary>Initializes a new instance of the <see cref="VersandBelegeVKBelegeSet"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> field.</param>
		/// <returns>A <see cref="VersandBelegeVKBelegeSet"/> object filled with data or an empty list if no entity can be retrieved.</returns>
		public static VersandBelegeVKBelegeSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to a non-snapshot read of every shipment document link for the company.
			return VersandBelegeVKBelegeSet.Fetch(adapter, mandant, false);
		}
		
		/// <summary>Initializes a new instance of the <see cref="VersandBelegeVKBelegeSet"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> field.</param>
		/// <param name="uncommittedSnapshot">A <see cref="T:Boolean"/> that determines if the item returned should be the snapshot from cache 
		/// (if exists) or if the item should act as a snapshot of the cache or the database in order to refresh the cache.</param>
		/// <returns>A <see cref="VersandBelegeVKBelegeSet"/> object filled with data or an empty list if no entity can be retrieved.</returns>
		public static VersandBelegeVKBelegeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Filters by company only, so the set holds links of all shipments of that company;
			// narrowing to one shipment needs a custom parameter list.
			parameters.AddClauseParameter(VersandBelegeVKBelegeItem.MandantFieldID, mandant);
			
			return VersandBelegeVKBelegeSet.Fetch(adapter, parameters);
		}
		
		/// <summary>Initializes a new instance of the <see cref="VersandBelegeVKBelegeSet"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="parameters">The parameters.</param>
		/// <returns>A <see cref="VersandBelegeVKBelegeSet"/> object filled with data or an empty list if no entity can be retrieved.</returns>
		public static VersandBelegeVKBelegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// With no matching rows an empty set is returned rather than null.
			return (VersandBelegeVKBelegeSet)adapter.Fetch<VersandBelegeVKBelegeSet>(parameters);
		}
		
		#endregion
		
		#region Lookup methods
		
		/// <summary>Locates the primary key in the set.</summary>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> associated field.</param>
		/// <param name="versandID">A <see cref="T:Int32"/> that represents the value of the <see cref="VersandID"/> associated field.</param>
		/// <param name="belId">A <see cref="T:Int32"/> that represents the value of the <see cref="BelId"/> associated field.</param>
		/// <returns>The object found in the collection, or null if it is not present.</returns>
		public VersandBelegeVKBelegeItem FindItem(short mandant, int versandID, int belId)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection parameters = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			// The lookup runs in memory over items already loaded in this set; it issues no
			// database query.
			parameters.AddEquals(VersandBelegeVKBelegeItem.MandantFieldID, mandant);
			parameters.AddEquals(VersandBelegeVKBelegeItem.VersandIDFieldID, versandID);
			parameters.AddEquals(VersandBelegeVKBelegeItem.BelIdFieldID, belId);
			// Only the first match is returned; with the full three-part key at most one should
			// exist.
			return this.FindFirst(parameters);
		}
		
		#endregion
	}
	
	#endregion
	
}
