using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// SetBase class for EKBelegeSet.
	/// </summary>
	[Serializable]
	public class EKBelegeSet : EntitySet<EKBelegeItem>
	{
		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegeSet" /> class.
		/// </summary>
		public EKBelegeSet() : base()
		{			
		}
		#endregion
		
		#region Abstract Properties
		/// <summary>
		/// Gets the type of the entity. Must be overriden in inherited classes.
		/// </summary>
		/// <value></value>
		public override Type EntityType
		{
			get
			{
				return typeof(EKBelegeItem);
			}
		}
		#endregion
		
		#region Fetch and Factory
		/// <summary>
		/// Finds and loads the set of <see cref="EKBelegeItem" /> objects.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="mandant"></param>
		public static EKBelegeSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to false, the plain read.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Finds and loads the set of <see cref="EKBelegeItem" /> objects.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot" mayberemoved="true"></param>
		public static EKBelegeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The field name is written here as the literal "Mandant" rather than a constant, so
			// renaming the field on EKBelegeItem does not change this query.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Finds and loads the set of <see cref="EKBelegeItem" /> objects.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="parameters"></param>
		public static EKBelegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			// Loads every document row that matches the parameters into one set.
			return adapter.Fetch<EKBelegeSet>(parameters);
		}
		
		/// <summary>
		/// Finds a single item in the <see cref="EKBelegeSet">EKBelegeSet</see> class.
		/// </summary>
		/// <param name="mandant"><see cref="EKBelegeItem" /> item</param>
		/// <param name="belID"><see cref="EKBelegeItem" /> item</param>
		public EKBelegeItem FindItem(short mandant, int belID)
		{	
			// Searches only the items already loaded in this set; note that the client comes first
			// in this signature, the reverse of the other sets.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(EKBelegeItem.MandantFieldID, mandant);
			predicates.AddEquals(EKBelegeItem.BelIDFieldID, belID);
			return this.FindFirst(predicates);
		}
		#endregion
	}
}
