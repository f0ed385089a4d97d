using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// SetBase class for EKBelegePositionenSet.
	/// </summary>
	[Serializable]
	public class EKBelegePositionenSet : EntitySet<EKBelegePositionenItem>
	{
		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegePositionenSet" /> class.
		/// </summary>
		public EKBelegePositionenSet() : base()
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
				return typeof(EKBelegePositionenItem);
			}
		}
		#endregion
		
		#region Fetch and Factory
		/// <summary>
		/// Finds and loads the set of <see cref="EKBelegePositionenItem" /> objects.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="mandant"></param>
		public static EKBelegePositionenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to false, the plain read.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Finds and loads the set of <see cref="EKBelegePositionenItem" /> objects.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot" mayberemoved="true"></param>
		public static EKBelegePositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the client field is filtered, so every line item of that client is loaded.
			parameters.AddClauseParameter(EKBelegePositionenItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Finds and loads the set of <see cref="EKBelegePositionenItem" /> objects.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="parameters"></param>
		public static EKBelegePositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			return adapter.Fetch<EKBelegePositionenSet>(parameters);
		}
		
		/// <summary>
		/// Finds a single item in the <see cref="EKBelegePositionenSet">EKBelegePositionenSet</see> class.
		/// </summary>
		/// <param name="belPosID"><see cref="EKBelegePositionenItem" /> item</param>
		/// <param name="mandant"><see cref="EKBelegePositionenItem" /> item</param>
		public EKBelegePositionenItem FindItem(int belPosID, short mandant)
		{	
			// Searches only the items already loaded in this set and does not query the adapter.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(EKBelegePositionenItem.BelPosIDFieldID, belPosID);
			predicates.AddEquals(EKBelegePositionenItem.MandantFieldID, mandant);
			// The line item ID and the client together identify an item; the first match is
			// returned.
			return this.FindFirst(predicates);
		}
		#endregion
	}
}
