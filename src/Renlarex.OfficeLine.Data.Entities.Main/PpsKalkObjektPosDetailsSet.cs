using System;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// A set of PpsKalkObjektPosDetailsItem's.
	/// </summary>
	[Serializable]
	public class PpsKalkObjektPosDetailsSet : EntitySet<PpsKalkObjektPosDetailsItem>
	{
		/// <summary>
		/// Initializes a new instance of the 'PpsKalkObjektPosDetailsSet' class.
		/// </summary>
		public PpsKalkObjektPosDetailsSet()
		{
		}
		
		/// <summary>
		/// Provides access to the underlying Entity class's type.
		/// </summary>
		public override Type EntityType
		{ 
			get
			{
				// Tells the base set which item type it holds, so rows are materialised as detail
				// items.
				return typeof(PpsKalkObjektPosDetailsItem); 
			} 
		}
		
		/// <summary>
		/// Returns PpsKalkObjektPosDetailsItem objects matching the search criteria contained in the passed parameters.
		/// </summary>
		public static PpsKalkObjektPosDetailsSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Fetches every detail line of the client, reading committed data only.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Returns PpsKalkObjektPosDetailsItem objects matching the search criteria contained in the passed parameters.
		/// </summary>
		public static PpsKalkObjektPosDetailsSet Fetch(IEntityAdapter adapter, short mandant, 
			bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
		
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the client is filtered on, so the result can be large.
			queryParameters.AddClauseParameter(PpsKalkObjektPosDetailsItem.MandantFieldID, mandant);	

			return Fetch(adapter, queryParameters);
		}
		
		/// <summary>
		/// Returns PpsKalkObjektPosDetailsItem objects matching the search criteria contained in the passed parameters.
		/// </summary>
		public static PpsKalkObjektPosDetailsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All Fetch overloads end here, so any change to how parameters are applied affects
			// every overload.
			return adapter.Fetch<PpsKalkObjektPosDetailsSet>(parameters);
		}

		/// <summary>
		/// Search for and return the first entity in the set having matching property values.
		/// </summary>
		/// <returns>
		/// Returns the first matching entity found in the set. A null value is returned if no matching entity is found.
		/// </returns>
		public  PpsKalkObjektPosDetailsItem FindItem(int objektId, int objektPosId, int objektPosDetailId, 
			int kalkId, int kalkIndex, short mandant)
		{
			// Searches the items already loaded in this set; it does not query the database.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();

			predicates.AddEquals(PpsKalkObjektPosDetailsItem.ObjektIdFieldID, objektId);
			predicates.AddEquals(PpsKalkObjektPosDetailsItem.ObjektPosIdFieldID, objektPosId);
			predicates.AddEquals(PpsKalkObjektPosDetailsItem.ObjektPosDetailIdFieldID, objektPosDetailId);
			predicates.AddEquals(PpsKalkObjektPosDetailsItem.KalkIdFieldID, kalkId);
			predicates.AddEquals(PpsKalkObjektPosDetailsItem.KalkIndexFieldID, kalkIndex);
			predicates.AddEquals(PpsKalkObjektPosDetailsItem.MandantFieldID, mandant);

			// Returns only the first match, or null when none of the loaded items has all six key
			// values.
			return FindFirst(predicates);
		}
	
		/// <summary>
		/// Returns PpsKalkObjektPosDetailsItem objects matching the search criteria contained in the passed parameters.
		/// </summary>
		public static PpsKalkObjektPosDetailsSet Fetch(IEntityAdapter adapter, 
			int objektId, int objektPosId, int kalkId, int kalkIndex, short mandant, 
			bool uncommittedSnapshot)
		{
			// Omits ObjektPosDetailId, so this returns all detail lines of one position, which is
			// how a position loads its details.
			QueryParameterList queryParameters = new QueryParameterList();
		
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(PpsKalkObjektPosDetailsItem.ObjektIdFieldID, objektId);
			queryParameters.AddClauseParameter(PpsKalkObjektPosDetailsItem.ObjektPosIdFieldID, objektPosId);
			queryParameters.AddClauseParameter(PpsKalkObjektPosDetailsItem.KalkIdFieldID, kalkId);
			queryParameters.AddClauseParameter(PpsKalkObjektPosDetailsItem.KalkIndexFieldID, kalkIndex);
			queryParameters.AddClauseParameter(PpsKalkObjektPosDetailsItem.MandantFieldID, mandant);	

			return Fetch(adapter, queryParameters);
		}
	}
}
