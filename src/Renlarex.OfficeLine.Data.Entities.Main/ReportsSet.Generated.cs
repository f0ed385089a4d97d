using System;
using Renlarex.Core;
using Renlarex.Core.Collections;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Entity
	/// <summary>
	/// ReportsSet entity
	/// </summary>
	[Serializable()]
	public class ReportsSet : EntitySet<ReportsItem>
	{
		#region Constructors
		/// <summary>
		/// Default c-tor
		/// </summary>
		public ReportsSet()
			:base()
		{ }	
		#endregion

		#region Properties
		/// <summary>
		/// Get the type of this instance
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(ReportsItem) ; }
		}
		#endregion
		
		#region Fetch static methods
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="mandant">Param for Mandant</param>
		/// <returns>Fetched ReportsSet</returns>
		public static ReportsSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every report column setting of the Mandant, across all reports and
			// applications.
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="mandant">Param for Mandant</param>
		/// <param name="uncommittedSnapshot">Param to set the UncommittedSnapshot of the Parametercollection</param>
		/// <returns>Fetched ReportsSet</returns>
		public static ReportsSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" must match ReportsItem.MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="parameters">Parameter collection to be used for fetch</param>
		/// <returns>Fetched ReportsSet</returns>
		public static ReportsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The set returned holds every row matching the parameters, and narrowing by report or
			// application is left to the parameters.
			return adapter.Fetch<ReportsSet>(parameters);
		}
		#endregion

		#region Find... Methods
		/// <summary>
		/// Finds the first <see cref="ReportsItem"/> in the set which match the primary keys provided
		/// </summary>
		/// <returns> A <see cref="ReportsItem"/> or null of not found </returns>
		public ReportsItem FindItem(string report, string field, string applikation, short mandant)
		{
			// Searches the loaded items by all four key parts and returns null when none match.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection criterias = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			criterias.AddEquals(ReportsItem.ReportFieldID, report);
			criterias.AddEquals(ReportsItem.FieldFieldID, field);
			criterias.AddEquals(ReportsItem.ApplikationFieldID, applikation);
			criterias.AddEquals(ReportsItem.MandantFieldID, mandant);
			return FindFirst(criterias);
		}
		#endregion

	}
	#endregion
}
