namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;
	
	
	/// <summary>
	/// A strongly typed <see cref="EntitySet" /> descendant that represents a collection
	/// of <see cref="EntityItem" /> descendants for the entity <c>ArchivPJStuecklisten</c>.
	/// </summary>
	[System.SerializableAttribute()]
	public class ArchivPJStuecklistenSet : EntitySet<ArchivPJStuecklistenItem>
	{
		
		#region Construction and Cloning

		/// <summary>
		/// Initializes a new <see cref="ArchivPJStuecklistenSet" />.
		/// </summary>
		public ArchivPJStuecklistenSet() 
			: base() {}
		
		#endregion
		
		#region Inherited properties

		/// <summary>
		/// Gets the <see cref="System.Type" /> object for the items held by the <see cref="ArchivPJStuecklistenSet" />.
		/// </summary>
		public override System.Type EntityType
		{
			// This must match ArchivPJStuecklistenItem.EntityType so the adapter builds items of
			// the right class for this set.
			get { return typeof(Renlarex.OfficeLine.Data.Entities.Main.ArchivPJStuecklistenItem); }
		}
		
		#endregion

		#region Static querying methods
		
		/// <summary>
		/// Retrieves all rows.
		/// </summary>
		public static ArchivPJStuecklistenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Retrieves all rows.
		/// </summary>
		public static ArchivPJStuecklistenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList filter = new QueryParameterList();
			filter.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on Mandant only, so every row of that client is loaded. With many rows this
			// can be a large result.
			filter.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, filter);
		}
		
		/// <summary>
		/// Retrieves a collection of entity rows based on the provided constraints.
		/// </summary>
		public static ArchivPJStuecklistenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds the whole set. An empty result depends on adapter behaviour.
			return adapter.Fetch<ArchivPJStuecklistenSet>(parameters);
		}
		
		/// <summary>
		/// Finds the first row exhibiting matching primary key values.
		/// </summary>
		public ArchivPJStuecklistenItem FindItem(int aenderungsNr, int belPosStID, int erfassungstyp, short mandant)
		{
			// The search runs over the rows already loaded, with no database query. A set fetched
			// for another Mandant never matches.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicateProperties = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			predicateProperties.AddEquals("AenderungsNr", aenderungsNr);
			predicateProperties.AddEquals("BelPosStID", belPosStID);
			predicateProperties.AddEquals("Erfassungstyp", erfassungstyp);
			predicateProperties.AddEquals("Mandant", mandant);
			// Returns the first match only. Duplicate keys in a set built by other means would be
			// silently ignored.
			return FindFirst(predicateProperties);
		}
		
		#endregion
		
	}
}
