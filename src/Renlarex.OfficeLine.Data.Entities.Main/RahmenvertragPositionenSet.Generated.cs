using System;
using Renlarex.Core;
using Renlarex.Core.Collections;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Entity
	/// <summary>
	/// RahmenvertragPositionenSet entity
	/// </summary>
	[Serializable()]
	public class RahmenvertragPositionenSet : EntitySet<RahmenvertragPositionenItem>
	{
		#region Constructors
		/// <summary>
		/// Default c-tor
		/// </summary>
		public RahmenvertragPositionenSet()
			:base()
		{ }	
		#endregion

		#region Properties
		/// <summary>
		/// Get the type of this instance
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(RahmenvertragPositionenItem) ; }
		}
		#endregion
		
		#region Fetch static methods
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="mandant">Param for Mandant</param>
		/// <returns>Fetched RahmenvertragPositionenSet</returns>
		public static RahmenvertragPositionenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Fetches every position row for one Mandant, with UncommittedSnapshot set to false.
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="mandant">Param for Mandant</param>
		/// <param name="uncommittedSnapshot">Param to set the UncommittedSnapshot of the Parametercollection</param>
		/// <returns>Fetched RahmenvertragPositionenSet</returns>
		public static RahmenvertragPositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" has to match RahmenvertragPositionenItem.MandantFieldID,
			// because the set builds its filter from the string and not from the constant.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="parameters">Parameter collection to be used for fetch</param>
		/// <returns>Fetched RahmenvertragPositionenSet</returns>
		public static RahmenvertragPositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The returned set holds every row matching the given parameters, and callers get all
			// rows for the Mandant at once.
			return adapter.Fetch<RahmenvertragPositionenSet>(parameters);
		}
		#endregion

		#region Find... Methods
		/// <summary>
		/// Finds the first <see cref="RahmenvertragPositionenItem"/> in the set which match the primary keys provided
		/// </summary>
		/// <returns> A <see cref="RahmenvertragPositionenItem"/> or null of not found </returns>
		public RahmenvertragPositionenItem FindItem(int ravPosId, short mandant)
		{
			// This searches only the items already loaded in the set, without a database query,
			// and returns null when none matches.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection criterias = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			criterias.AddEquals(RahmenvertragPositionenItem.RavPosIdFieldID, ravPosId);
			criterias.AddEquals(RahmenvertragPositionenItem.MandantFieldID, mandant);
			// FindFirst returns the first match in set order; when the key is complete, at most
			// one item matches.
			return FindFirst(criterias);
		}
		#endregion

	}
	#endregion
}
