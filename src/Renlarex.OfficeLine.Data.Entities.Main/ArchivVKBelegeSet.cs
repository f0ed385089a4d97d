using System;
using System.Data.SqlClient;

using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a set of ArchivVKBelegeItem entites.
	/// </summary>
	[Serializable]
	public class ArchivVKBelegeSet : EntitySet<ArchivVKBelegeItem>
	{		
		/// <summary>
		/// Creates a new instance of the ArchivVKBelegeSet class.
		/// </summary>
		public ArchivVKBelegeSet() : base()
		{
		}
		
		/// <inheritdoc/>
		public override Type EntityType {
			get {
				return typeof(ArchivVKBelegeItem);
			}
		}
		
		#region static Fetch
		/// <summary>
		/// Loads an instance of the ArchivVKBelegeSet class.
		/// </summary>		
		public static ArchivVKBelegeSet Fetch(IEntityAdapter adapter, short mandant)
		{	
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Loads an instance of the ArchivVKBelegeSet class.
		/// </summary>		
		public static ArchivVKBelegeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{			
			// Builds a filter on the company number only, so the set holds every archived document
			// of that company and nothing else narrows it.
			QueryParameterList parameters = new QueryParameterList();			
			// Passing true asks the adapter to read with an uncommitted snapshot; the
			// parameterless overload always passes false.
			parameters.UncommittedSnapshot = uncommittedSnapshot; 		
			parameters.AddClauseParameter("Mandant", mandant);
			
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Loads an instance of the ArchivVKBelegeSet class.
		/// </summary>		
		public static ArchivVKBelegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and fills the set; this method adds no checks, so an empty
			// parameter list is handed on unchanged.
			ArchivVKBelegeSet entitySet = adapter.Fetch<ArchivVKBelegeSet>(parameters);
												
			return entitySet;
		}
		#endregion	
		/// <summary>
		/// Finds an ArchivVKBelegeItem by its primary key.
		/// </summary>
		/// <param name="aenderungsNr"></param>
		/// <param name="belID"></param>
		/// <param name="mandant"></param>
		/// <returns>An instance of the ArchivVKBelegeItem if found; otherwise returns null.</returns>
		public ArchivVKBelegeItem FindItem(int aenderungsNr, int belID, short mandant)
		{					
			// All three key fields must match. A lookup with the right document ID but another
			// change number or company returns null.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();			
			predicateProperties.AddEquals("AenderungsNr", aenderungsNr);
			predicateProperties.AddEquals("BelID", belID);
			predicateProperties.AddEquals("Mandant", mandant);
			
			// Searches only the items already loaded in this set and never queries the database.
			return FindFirst(predicateProperties);
		}

	}
}
