using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// SetBase class for EKBelegePositionenSerienNrSet.
	/// </summary>
	[Serializable]
	public class EKBelegePositionenSerienNrSet : EntitySet<EKBelegePositionenSerienNrItem>
	{
		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegePositionenSerienNrSet" /> class.
		/// </summary>
		public EKBelegePositionenSerienNrSet() : base()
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
				return typeof(EKBelegePositionenSerienNrItem);
			}
		}
		#endregion
		
		#region Fetch and Factory
		/// <summary>
		/// Finds and loads the set of <see cref="EKBelegePositionenSerienNrItem" /> objects.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="mandant"></param>
		public static EKBelegePositionenSerienNrSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to false, the plain read.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Finds and loads the set of <see cref="EKBelegePositionenSerienNrItem" /> objects.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot" mayberemoved="true"></param>
		public static EKBelegePositionenSerienNrSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the client field is filtered, so every serial number row of that client is
			// loaded.
			parameters.AddClauseParameter(EKBelegePositionenSerienNrItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Finds and loads the set of <see cref="EKBelegePositionenSerienNrItem" /> objects.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="parameters"></param>
		public static EKBelegePositionenSerienNrSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			return adapter.Fetch<EKBelegePositionenSerienNrSet>(parameters);
		}
		
		/// <summary>
		/// Finds a single item in the <see cref="EKBelegePositionenSerienNrSet">EKBelegePositionenSerienNrSet</see> class.
		/// </summary>
		/// <param name="belPosId"><see cref="EKBelegePositionenSerienNrItem" /> item</param>
		/// <param name="platzID"><see cref="EKBelegePositionenSerienNrItem" /> item</param>
		/// <param name="seriennummer"><see cref="EKBelegePositionenSerienNrItem" /> item</param>
		/// <param name="mandant"><see cref="EKBelegePositionenSerienNrItem" /> item</param>
		public EKBelegePositionenSerienNrItem FindItem(int belPosId, int platzID, string seriennummer, short mandant)
		{	
			// Searches only the items already loaded in this set and does not query the adapter.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(EKBelegePositionenSerienNrItem.BelPosIdFieldID, belPosId);
			predicates.AddEquals(EKBelegePositionenSerienNrItem.PlatzIDFieldID, platzID);
			// The serial number is compared by the predicate's equality test, the same way as the
			// other key values.
			predicates.AddEquals(EKBelegePositionenSerienNrItem.SeriennummerFieldID, seriennummer);
			predicates.AddEquals(EKBelegePositionenSerienNrItem.MandantFieldID, mandant);
			return this.FindFirst(predicates);
		}
		#endregion
	}
}
