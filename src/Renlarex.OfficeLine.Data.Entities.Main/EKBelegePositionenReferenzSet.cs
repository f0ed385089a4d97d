using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// SetBase class for EKBelegePositionenReferenzSet.
	/// </summary>
	[Serializable]
	public class EKBelegePositionenReferenzSet : EntitySet<EKBelegePositionenReferenzItem>
	{
		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegePositionenReferenzSet" /> class.
		/// </summary>
		public EKBelegePositionenReferenzSet() : base()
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
				return typeof(EKBelegePositionenReferenzItem);
			}
		}
		#endregion
		
		#region Fetch and Factory
		/// <summary>
		/// Finds and loads the set of <see cref="EKBelegePositionenReferenzItem" /> objects.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="mandant"></param>
		public static EKBelegePositionenReferenzSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to false, the plain read.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Finds and loads the set of <see cref="EKBelegePositionenReferenzItem" /> objects.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot" mayberemoved="true"></param>
		public static EKBelegePositionenReferenzSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the client field is filtered, so every reference row of that client is loaded.
			parameters.AddClauseParameter(EKBelegePositionenReferenzItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Finds and loads the set of <see cref="EKBelegePositionenReferenzItem" /> objects.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="parameters"></param>
		public static EKBelegePositionenReferenzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			return adapter.Fetch<EKBelegePositionenReferenzSet>(parameters);
		}
		
		/// <summary>
		/// Finds a single item in the <see cref="EKBelegePositionenReferenzSet">EKBelegePositionenReferenzSet</see> class.
		/// </summary>
		/// <param name="belPosID"><see cref="EKBelegePositionenReferenzItem" /> item</param>
		/// <param name="referenz1"><see cref="EKBelegePositionenReferenzItem" /> item</param>
		/// <param name="referenz2"><see cref="EKBelegePositionenReferenzItem" /> item</param>
		/// <param name="referenz3"><see cref="EKBelegePositionenReferenzItem" /> item</param>
		/// <param name="referenz4"><see cref="EKBelegePositionenReferenzItem" /> item</param>
		/// <param name="referenz5"><see cref="EKBelegePositionenReferenzItem" /> item</param>
		/// <param name="mandant"><see cref="EKBelegePositionenReferenzItem" /> item</param>
		public EKBelegePositionenReferenzItem FindItem(int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant)
		{	
			// Searches only the items already loaded in this set and does not query the adapter.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(EKBelegePositionenReferenzItem.BelPosIDFieldID, belPosID);
			predicates.AddEquals(EKBelegePositionenReferenzItem.Referenz1FieldID, referenz1);
			predicates.AddEquals(EKBelegePositionenReferenzItem.Referenz2FieldID, referenz2);
			predicates.AddEquals(EKBelegePositionenReferenzItem.Referenz3FieldID, referenz3);
			predicates.AddEquals(EKBelegePositionenReferenzItem.Referenz4FieldID, referenz4);
			predicates.AddEquals(EKBelegePositionenReferenzItem.Referenz5FieldID, referenz5);
			predicates.AddEquals(EKBelegePositionenReferenzItem.MandantFieldID, mandant);
			// All seven values must match for an item to be found; the first match is returned.
			return this.FindFirst(predicates);
		}
		#endregion
	}
}
