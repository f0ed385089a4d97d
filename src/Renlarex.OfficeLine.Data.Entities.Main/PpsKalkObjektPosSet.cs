using System;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// A set of PpsKalkObjektPosItem's.
	/// </summary>
	[Serializable]
	public class PpsKalkObjektPosSet : EntitySet<PpsKalkObjektPosItem>
	{
		/// <summary>
		/// Initializes a new instance of the 'PpsKalkObjektPosSet' class.
		/// </summary>
		public PpsKalkObjektPosSet()
		{
		}
		
		/// <summary>
		/// Provides access to the underlying Entity class's type.
		/// </summary>
		public override Type EntityType
		{ 
			get
			{
				// Tells the base set which item type it holds.
				return typeof(PpsKalkObjektPosItem); 
			} 
		}
		
		/// <summary>
		/// Returns PpsKalkObjektPosItem objects matching the search criteria contained in the passed parameters.
		/// </summary>
		public static PpsKalkObjektPosSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Fetches every position of the client, reading committed data only.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Returns PpsKalkObjektPosItem objects matching the search criteria contained in the passed parameters.
		/// </summary>
		public static PpsKalkObjektPosSet Fetch(IEntityAdapter adapter, short mandant, 
			bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
		
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the client is filtered on, so all positions of all objects are returned.
			queryParameters.AddClauseParameter(PpsKalkObjektPosItem.MandantFieldID, mandant);	

			return Fetch(adapter, queryParameters);
		}
		
		/// <summary>
		/// Returns PpsKalkObjektPosItem objects matching the search criteria contained in the passed parameters.
		/// </summary>
		public static PpsKalkObjektPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All Fetch overloads end here.
			return adapter.Fetch<PpsKalkObjektPosSet>(parameters);
		}

		/// <summary>
		/// Search for and return the first entity in the set having matching property values.
		/// </summary>
		/// <returns>
		/// Returns the first matching entity found in the set. A null value is returned if no matching entity is found.
		/// </returns>
		public  PpsKalkObjektPosItem FindItem(int objektId, int objektPosId, int kalkId, 
			int kalkIndex, short mandant)
		{
			// Searches only the items already loaded in this set, not the database.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();

			predicates.AddEquals(PpsKalkObjektPosItem.ObjektIdFieldID, objektId);
			predicates.AddEquals(PpsKalkObjektPosItem.ObjektPosIdFieldID, objektPosId);
			predicates.AddEquals(PpsKalkObjektPosItem.KalkIdFieldID, kalkId);
			predicates.AddEquals(PpsKalkObjektPosItem.KalkIndexFieldID, kalkIndex);
			predicates.AddEquals(PpsKalkObjektPosItem.MandantFieldID, mandant);

			// Returns the first match, or null when no loaded item has all five key values.
			return FindFirst(predicates);
		}
	
		/// <summary>
		/// Returns PpsKalkObjektPosItem objects matching the search criteria contained in the passed parameters.
		/// </summary>
		public static PpsKalkObjektPosSet Fetch(IEntityAdapter adapter, 
			int objektId, int kalkId, int kalkIndex, short mandant, 
			bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
		
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Omits ObjektPosId, so this returns every position of one object for the given KalkId
			// and KalkIndex.
			queryParameters.AddClauseParameter(PpsKalkObjektPosItem.ObjektIdFieldID, objektId);
			queryParameters.AddClauseParameter(PpsKalkObjektPosItem.KalkIdFieldID, kalkId);
			queryParameters.AddClauseParameter(PpsKalkObjektPosItem.KalkIndexFieldID, kalkIndex);
			queryParameters.AddClauseParameter(PpsKalkObjektPosItem.MandantFieldID, mandant);	

			return Fetch(adapter, queryParameters);
		}
	}
}
