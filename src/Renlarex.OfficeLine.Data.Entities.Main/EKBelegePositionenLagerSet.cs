using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// SetBase class for EKBelegePositionenLagerSet.
	/// </summary>
	[Serializable]
	public class EKBelegePositionenLagerSet : EntitySet<EKBelegePositionenLagerItem>
	{
		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegePositionenLagerSet" /> class.
		/// </summary>
		public EKBelegePositionenLagerSet() : base()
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
				return typeof(EKBelegePositionenLagerItem);
			}
		}
		#endregion
		
		#region Fetch and Factory
		/// <summary>
		/// Finds and loads the set of <see cref="EKBelegePositionenLagerItem" /> objects.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="mandant"></param>
		public static EKBelegePositionenLagerSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to false, the plain read.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Finds and loads the set of <see cref="EKBelegePositionenLagerItem" /> objects.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot" mayberemoved="true"></param>
		public static EKBelegePositionenLagerSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the client field is filtered, so this loads every stock posting row that client
			// has.
			parameters.AddClauseParameter(EKBelegePositionenLagerItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Finds and loads the set of <see cref="EKBelegePositionenLagerItem" /> objects.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="parameters"></param>
		public static EKBelegePositionenLagerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			return adapter.Fetch<EKBelegePositionenLagerSet>(parameters);
		}
		
		/// <summary>
		/// Finds a single item in the <see cref="EKBelegePositionenLagerSet">EKBelegePositionenLagerSet</see> class.
		/// </summary>
		/// <param name="belPosID"><see cref="EKBelegePositionenLagerItem" /> item</param>
		/// <param name="platzID"><see cref="EKBelegePositionenLagerItem" /> item</param>
		/// <param name="mandant"><see cref="EKBelegePositionenLagerItem" /> item</param>
		public EKBelegePositionenLagerItem FindItem(int belPosID, int platzID, short mandant)
		{	
			// Searches only the items already loaded in this set and does not query the adapter.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(EKBelegePositionenLagerItem.BelPosIDFieldID, belPosID);
			predicates.AddEquals(EKBelegePositionenLagerItem.PlatzIDFieldID, platzID);
			predicates.AddEquals(EKBelegePositionenLagerItem.MandantFieldID, mandant);
			// Gives the first item that matches all three key values; what it gives when none
			// match is left to FindFirst.
			return this.FindFirst(predicates);
		}
		#endregion
	}
}
