using System;
using System.Data.SqlClient;

using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a set of ArchivVKPosChargenItem entites.
	/// </summary>
	[Serializable]
	public class ArchivVKPosChargenSet : EntitySet<ArchivVKPosChargenItem>
	{		
		/// <summary>
		/// Creates a new instance of the ArchivVKPosChargenSet class.
		/// </summary>
		public ArchivVKPosChargenSet() : base()
		{
		}
		
		/// <inheritdoc/>
		public override Type EntityType {
			get {
				return typeof(ArchivVKPosChargenItem);
			}
		}
		
		#region static Fetch
		/// <summary>
		/// Loads an instance of the ArchivVKPosChargenSet class.
		/// </summary>		
		public static ArchivVKPosChargenSet Fetch(IEntityAdapter adapter, short mandant)
		{	
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Loads an instance of the ArchivVKPosChargenSet class.
		/// </summary>		
		public static ArchivVKPosChargenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{			
			QueryParameterList parameters = new QueryParameterList();			
			// Passing true asks the adapter to read with an uncommitted snapshot; the shorter
			// overload always passes false.
			parameters.UncommittedSnapshot = uncommittedSnapshot; 		
			// Filters by company only, so the set holds every batch allocation for that company
			// across all archived documents.
			parameters.AddClauseParameter("Mandant", mandant);
			
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Loads an instance of the ArchivVKPosChargenSet class.
		/// </summary>		
		public static ArchivVKPosChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and fills the set; any filtering comes only from the parameters
			// given.
			ArchivVKPosChargenSet entitySet = adapter.Fetch<ArchivVKPosChargenSet>(parameters);
												
			return entitySet;
		}
		#endregion	
		/// <summary>
		/// Finds an ArchivVKPosChargenItem by its primary key.
		/// </summary>
		/// <param name="aenderungsNr"></param>
		/// <param name="belPosID"></param>
		/// <param name="belPosStID"></param>
		/// <param name="platzID"></param>
		/// <param name="charge"></param>
		/// <param name="mandant"></param>
		/// <param name="bestandsID"></param>
		/// <returns>An instance of the ArchivVKPosChargenItem if found; otherwise returns null.</returns>
		public ArchivVKPosChargenItem FindItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID)
		{					
			// All seven key fields must match exactly. For example, the same position and batch on
			// another storage location or with another BestandsID is a different entry.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();			
			predicateProperties.AddEquals("AenderungsNr", aenderungsNr);
			predicateProperties.AddEquals("BelPosID", belPosID);
			predicateProperties.AddEquals("BelPosStID", belPosStID);
			predicateProperties.AddEquals("PlatzID", platzID);
			predicateProperties.AddEquals("Charge", charge);
			predicateProperties.AddEquals("Mandant", mandant);
			predicateProperties.AddEquals("BestandsID", bestandsID);
			
			// Searches only the items already in memory. If several match, only the first is
			// returned; if none match, the result is null.
			return FindFirst(predicateProperties);
		}
		
	}
}
