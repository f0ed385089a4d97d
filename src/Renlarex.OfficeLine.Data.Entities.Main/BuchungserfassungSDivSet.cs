using System;
using System.ComponentModel.Design;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity collection class representing table BuchungserfassungS_Div.
	/// </summary>
	[Serializable]	
	public class BuchungserfassungSDivSet : EntitySet<BuchungserfassungSDivItem>
	{
		#region Delegates
		#endregion
		
		#region Constructors
		/// <summary>Default constructor.</summary>
		public BuchungserfassungSDivSet() : base()
		{
		}
		#endregion
		
		#region Properties
		/// <summary>Gets the type of the contained entities.</summary>
		public override Type EntityType
		{
			// Reports the item type rather than the set type, so generic code can create the right
			// entities.
			get { return typeof(BuchungserfassungSDivItem); }
		}
		#endregion
		
		#region Factory methods
		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSDivSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Loads every split line of one company, which can be large; prefer the Tan overload
			// for a single posting line.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSDivSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(BuchungserfassungSDivItem.MandantFieldID, mandant);
			return BuchungserfassungSDivSet.Fetch(adapter, parameters);
		}

		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSDivSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			return adapter.Fetch<BuchungserfassungSDivSet>(parameters);
		}

		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSDivSet Fetch(IEntityAdapter adapter, Int32 tan, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both Tan and Mandant are added, because Tan alone may recur across companies.
			parameters.AddClauseParameter(BuchungserfassungSDivItem.TanFieldID, tan);
			parameters.AddClauseParameter(BuchungserfassungSDivItem.MandantFieldID, mandant);
			return BuchungserfassungSDivSet.Fetch(adapter, parameters);
		}
		#endregion

		#region Methods
		/// <summary>Finds first item in the collection that matches the specified predicates.</summary>
		public BuchungserfassungSDivItem FindItem(Int32 iD)
		{
			// Matches on ID only; returns the first match, and duplicate IDs in the loaded
			// collection would hide later items.
			return FindFirst(BuchungserfassungSDivItem.IDFieldID, iD);
		}
		#endregion
	}
}
