using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection of price list headers, fetched per tenant.
	/// </summary>
	[Serializable]
	public class PreislistenSet : EntitySet<PreislistenItem>
	{
		public PreislistenSet()
		{
		}

		/// <summary>
		/// The type of this entity
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(PreislistenItem); }
		}

		/// <summary>
		/// Fetch the PreislistenSet for the specified Mandant.
		/// </summary>
		/// <param name="adapter">IEntityAdapter instance.</param>
		/// <param name="mandant">Mandant.</param>
		public static PreislistenSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetch the PreislistenSet for the specified Mandant.
		/// </summary>
		/// <param name="adapter">IEntityAdapter instance.</param>
		/// <param name="mandant">Mandant.</param>
		/// <param name="uncommittedSnapshot">Flag that indicates if the snapshot read level is uncommitted.</param>
		public static PreislistenSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;
			// Loads every list of the tenant, active or not, with no date filter.
			qp.AddClauseParameter(PreislistenItem.MandantFieldID, mandant);

			return Fetch(adapter, qp);
		}

		/// <summary>
		/// Fetch PreislistenSet with parameters.
		/// </summary>
		/// <param name="adapter">IEntityAdapter instance.</param>
		/// <param name="parameters">Parameter list.</param>
		/// <remarks>
		/// Use QueryParameterList:AddClauseParameter to set query parameters
		/// </remarks>
		/// <example>
		/// <b>C#</b>
		/// <code>
		/// QueryParameterList tmpList = new QueryParameterList();
		/// tmpList.AddClauseParameter("Mandant", 2);
		/// PreislistenSet tmpSet = PreislistenSet.Fetch(adapter, tmpList);
		/// </code>
		/// 
		/// </example>
		public static PreislistenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PreislistenSet>(parameters);
		}

		/// <summary>
		/// Matches on both key parts because ID alone may repeat across tenants; searches only
		/// loaded items and returns the first match.
		/// </summary>
		public PreislistenItem FindItem(short mandant, int iD)
		{
			PredicatePropertyCollection propColl = new PredicatePropertyCollection();
			propColl.AddEquals(PreislistenItem.MandantFieldID, mandant);
			propColl.AddEquals(PreislistenItem.IDFieldID, iD);
			return this.FindFirst(propColl);
		}
	}
}
