using System;
using Renlarex.Core;
using Renlarex.Core.Collections;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Entity
	/// <summary>
	/// RahmenvertragSet entity
	/// </summary>
	[Serializable()]
	public class RahmenvertragSet : EntitySet<RahmenvertragItem>
	{
		#region Constructors
		/// <summary>
		/// Default c-tor
		/// </summary>
		public RahmenvertragSet()
			:base()
		{ }	
		#endregion

		#region Properties
		/// <summary>
		/// Get the type of this instance
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(RahmenvertragItem) ; }
		}
		#endregion
		
		#region Fetch static methods
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="mandant">Param for Mandant</param>
		/// <returns>Fetched RahmenvertragSet</returns>
		public static RahmenvertragSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every contract row of the Mandant, with UncommittedSnapshot set to false.
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="mandant">Param for Mandant</param>
		/// <param name="uncommittedSnapshot">Param to set the UncommittedSnapshot of the Parametercollection</param>
		/// <returns>Fetched RahmenvertragSet</returns>
		public static RahmenvertragSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The filter names the column by the literal "Mandant" instead of through a field
			// constant.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="parameters">Parameter collection to be used for fetch</param>
		/// <returns>Fetched RahmenvertragSet</returns>
		public static RahmenvertragSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The contract set is fetched only by parameters; the set itself holds no single-item
			// lookup against the database.
			return adapter.Fetch<RahmenvertragSet>(parameters);
		}
		#endregion

		#region Find... Methods
		/// <summary>
		/// Finds the first <see cref="RahmenvertragItem"/> in the set which match the primary keys provided
		/// </summary>
		/// <returns> A <see cref="RahmenvertragItem"/> or null of not found </returns>
		public RahmenvertragItem FindItem(int id, short mandant)
		{
			// The key field names "Id" and "Mandant" are written here as literals; they must match
			// the field names of RahmenvertragItem or FindItem never finds a match.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection criterias = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			criterias.AddEquals("Id", id);
			criterias.AddEquals("Mandant", mandant);
			// Searches only the loaded items and returns null when none match.
			return FindFirst(criterias);
		}
		#endregion

	}
	#endregion
}
