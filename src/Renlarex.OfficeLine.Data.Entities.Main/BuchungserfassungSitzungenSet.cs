using System;
using System.ComponentModel.Design;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity collection class representing table BuchungserfassungSitzungen.
	/// </summary>
	[Serializable]	
	public class BuchungserfassungSitzungenSet : EntitySet<BuchungserfassungSitzungenItem>
	{
		#region Delegates
		#endregion
		
		#region Constructors
		/// <summary>Default constructor.</summary>
		public BuchungserfassungSitzungenSet() : base()
		{
		}
		#endregion
		
		#region Properties
		/// <summary>Gets the type of the contained entities.</summary>
		public override Type EntityType
		{
			// Reports the item type rather than the set type, so generic code can create the right
			// entities.
			get { return typeof(BuchungserfassungSitzungenItem); }
		}
		#endregion
		
		#region Factory methods
		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSitzungenSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Loads every current session of the company with a committed read.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSitzungenSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(BuchungserfassungSitzungenItem.MandantFieldID, mandant);
			return BuchungserfassungSitzungenSet.Fetch(adapter, parameters);
		}

		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSitzungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			return adapter.Fetch<BuchungserfassungSitzungenSet>(parameters);
		}
		#endregion

		#region Methods
		/// <summary>Finds first item in the collection that matches the specified predicates.</summary>
		public BuchungserfassungSitzungenItem FindItem(Int32 sitzung, Int16 mandant)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			// Both key parts are required; Sitzung alone can repeat across companies.
			predicates.AddEquals(BuchungserfassungSitzungenItem.SitzungFieldID, sitzung);
			predicates.AddEquals(BuchungserfassungSitzungenItem.MandantFieldID, mandant);
			// Searches only the items already loaded and does not query the database; null if
			// nothing matches.
			return FindFirst(predicates);
		}
		#endregion
	}
}
