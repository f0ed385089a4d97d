using System;
using Renlarex.Core;
using Renlarex.Core.Collections;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Entity
	/// <summary>
	/// RessourcenSet entity
	/// </summary>
	[Serializable()]
	public class RessourcenSet : EntitySet<RessourcenItem>
	{
		#region Constructors
		/// <summary>
		/// Default c-tor
		/// </summary>
		public RessourcenSet()
			:base()
		{ }	
		#endregion

		#region Properties
		/// <summary>
		/// Get the type of this instance
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(RessourcenItem) ; }
		}
		#endregion
		
		#region Fetch static methods
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="mandant">Param for Mandant</param>
		/// <returns>Fetched RessourcenSet</returns>
		public static RessourcenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every resource of the Mandant, active and inactive alike, with
			// UncommittedSnapshot set to false.
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="mandant">Param for Mandant</param>
		/// <param name="uncommittedSnapshot">Param to set the UncommittedSnapshot of the Parametercollection</param>
		/// <returns>Fetched RessourcenSet</returns>
		public static RessourcenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" must stay equal to RessourcenItem.MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="parameters">Parameter collection to be used for fetch</param>
		/// <returns>Fetched RessourcenSet</returns>
		public static RessourcenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All matching resource rows are loaded in one call.
			return adapter.Fetch<RessourcenSet>(parameters);
		}
		#endregion

		#region Find... Methods
		/// <summary>
		/// Finds the first <see cref="RessourcenItem"/> in the set which match the primary keys provided
		/// </summary>
		/// <returns> A <see cref="RessourcenItem"/> or null of not found </returns>
		public RessourcenItem FindItem(string nummer, short mandant)
		{
			// Searches the loaded resources only and returns null when no item has this Nummer and
			// Mandant.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection criterias = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			criterias.AddEquals(RessourcenItem.NummerFieldID, nummer);
			criterias.AddEquals(RessourcenItem.MandantFieldID, mandant);
			return FindFirst(criterias);
		}
		#endregion

	}
	#endregion
}
