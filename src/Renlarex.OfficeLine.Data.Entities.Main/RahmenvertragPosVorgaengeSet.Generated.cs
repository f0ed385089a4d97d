using System;
using Renlarex.Core;
using Renlarex.Core.Collections;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Entity
	/// <summary>
	/// RahmenvertragPosVorgaengeSet entity
	/// </summary>
	[Serializable()]
	public class RahmenvertragPosVorgaengeSet : EntitySet<RahmenvertragPosVorgaengeItem>
	{
		#region Constructors
		/// <summary>
		/// Default c-tor
		/// </summary>
		public RahmenvertragPosVorgaengeSet()
			:base()
		{ }	
		#endregion

		#region Properties
		/// <summary>
		/// Get the type of this instance
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(RahmenvertragPosVorgaengeItem) ; }
		}
		#endregion
		
		#region Fetch static methods
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="mandant">Param for Mandant</param>
		/// <returns>Fetched RahmenvertragPosVorgaengeSet</returns>
		public static RahmenvertragPosVorgaengeSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Fetches every link row of the Mandant, with UncommittedSnapshot set to false.
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="mandant">Param for Mandant</param>
		/// <param name="uncommittedSnapshot">Param to set the UncommittedSnapshot of the Parametercollection</param>
		/// <returns>Fetched RahmenvertragPosVorgaengeSet</returns>
		public static RahmenvertragPosVorgaengeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" must stay equal to
			// RahmenvertragPosVorgaengeItem.MandantFieldID for this filter to match.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="parameters">Parameter collection to be used for fetch</param>
		/// <returns>Fetched RahmenvertragPosVorgaengeSet</returns>
		public static RahmenvertragPosVorgaengeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// One call loads all matching link rows into the set.
			return adapter.Fetch<RahmenvertragPosVorgaengeSet>(parameters);
		}
		#endregion

		#region Find... Methods
		/// <summary>
		/// Finds the first <see cref="RahmenvertragPosVorgaengeItem"/> in the set which match the primary keys provided
		/// </summary>
		/// <returns> A <see cref="RahmenvertragPosVorgaengeItem"/> or null of not found </returns>
		public RahmenvertragPosVorgaengeItem FindItem(int ravPosId, int vorPosId, short mandant)
		{
			// FindItem searches the items already in memory and returns null when no item matches
			// all three key values.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection criterias = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			criterias.AddEquals(RahmenvertragPosVorgaengeItem.RavPosIdFieldID, ravPosId);
			criterias.AddEquals(RahmenvertragPosVorgaengeItem.VorPosIdFieldID, vorPosId);
			criterias.AddEquals(RahmenvertragPosVorgaengeItem.MandantFieldID, mandant);
			// Returns the first match; with the full key, at most one item can match.
			return FindFirst(criterias);
		}
		#endregion

	}
	#endregion
}
