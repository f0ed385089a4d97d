using System;
using System.ComponentModel.Design;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity collection class representing table BuchungserfassungSitzungenA.
	/// </summary>
	[Serializable]	
	public class BuchungserfassungSitzungenASet : EntitySet<BuchungserfassungSitzungenAItem>
	{
		#region Delegates
		#endregion
		
		#region Constructors
		/// <summary>Default constructor.</summary>
		public BuchungserfassungSitzungenASet() : base()
		{
		}
		#endregion
		
		#region Properties
		/// <summary>Gets the type of the contained entities.</summary>
		public override Type EntityType
		{
			// Reports the item type rather than the set type, so generic code can create the right
			// entities.
			get { return typeof(BuchungserfassungSitzungenAItem); }
		}
		#endregion
		
		#region Factory methods
		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSitzungenASet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Loads every archived session of the company with a committed read.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSitzungenASet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(BuchungserfassungSitzungenAItem.MandantFieldID, mandant);
			return BuchungserfassungSitzungenASet.Fetch(adapter, parameters);
		}

		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSitzungenASet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			return adapter.Fetch<BuchungserfassungSitzungenASet>(parameters);
		}
		#endregion

		#region Methods
		/// <summary>Finds first item in the collection that matches the specified predicates.</summary>
		public BuchungserfassungSitzungenAItem FindItem(Int32 sitzung, Int16 mandant)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			// Both key parts are required; Sitzung alone can repeat across companies.
			predicates.AddEquals(BuchungserfassungSitzungenAItem.SitzungFieldID, sitzung);
			predicates.AddEquals(BuchungserfassungSitzungenAItem.MandantFieldID, mandant);
			// Searches only the items already loaded and does not query the database.
			return FindFirst(predicates);
		}
		#endregion
	}
}
