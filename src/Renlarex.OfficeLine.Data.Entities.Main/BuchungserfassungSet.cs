using System;
using System.ComponentModel.Design;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity collection class representing table Buchungserfassung.
	/// </summary>
	[Serializable]	
	public class BuchungserfassungSet : EntitySet<BuchungserfassungItem>
	{
		#region Delegates
		#endregion
		
		#region Constructors
		/// <summary>Default constructor.</summary>
		public BuchungserfassungSet() : base()
		{
		}
		#endregion
		
		#region Properties
		/// <summary>Gets the type of the contained entities.</summary>
		public override Type EntityType
		{
			// Reports the item type rather than the set type, so generic code can create the right
			// entities.
			get { return typeof(BuchungserfassungItem); }
		}
		#endregion
		
		#region Factory methods
		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Uses a literal column name where other sets use the item's FieldID constant;
			// renaming the column means updating this string too.
			parameters.AddClauseParameter("Mandant", mandant);
			return BuchungserfassungSet.Fetch(adapter, parameters);
		}

		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			return adapter.Fetch<BuchungserfassungSet>(parameters);
		}
		#endregion

		#region Methods
		/// <summary>Finds first item in the collection that matches the specified predicates.</summary>
		public BuchungserfassungItem FindItem(Int32 tan, Int16 mandant)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			// Tan and Mandant together identify a posting line in this lookup; dropping Mandant
			// could return a line of another company.
			predicates.AddEquals("Tan", tan);
			predicates.AddEquals("Mandant", mandant);
			return FindFirst(predicates);
		}
		#endregion
		
		#region Temp
		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSet Fetch(IEntityAdapter adapter, Int32 sitzung, Int16 mandant, Boolean uncommittedSnapshot)
		{
			// Used by the session item to load its posting lines; both Sitzung and Mandant are
			// filtered so sessions of other companies are excluded.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Sitzung", sitzung);
			parameters.AddClauseParameter("Mandant", mandant);
			return BuchungserfassungSet.Fetch(adapter, parameters);
		}
		#endregion
	}
}
