using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Archiv Set
	/// <summary>
	/// Set of archive entries for article plans; the static fetches always filter by tenant, and
	/// the plan-scoped fetch also filters by plan.
	/// </summary>
	[Serializable()]
	public class ArtikelPlanungArchivSet : EntitySet<ArtikelPlanungArchivItem>
	{
		#region Constructor
		/// <summary>
		/// Defaukt constructor.
		/// </summary>
		public ArtikelPlanungArchivSet() : base() {}
		#endregion Constructor

		#region Overridden Properties
		/// <summary>
		/// EntityType that is stored in this EntitySet.
		/// </summary>
		public override Type EntityType
		{
			// Reports the item type the set holds; it must stay in step with the generic argument
			// of the base class.
			get
			{
				return typeof(ArtikelPlanungArchivItem);
			}
		}
		#endregion Overridden properties

		#region Public Static Methods / Properties / Fields
		/// <summary>
		/// Gets a <see cref="ArtikelPlanungArchivSet"/> (or all Entries, if no parameters are provided).
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="mandant">Tenant that is used for the fetch operation.</param>
		/// <returns><see cref="ArtikelPlanungArchivSet"/> that represents all available result data or <see langword="null"/>.</returns>
		public static ArtikelPlanungArchivSet Fetch(IEntityAdapter adapter, short mandant )
		{
			// Shorthand that reads only committed rows; pass true to the overload below to include
			// uncommitted data.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Gets a <see cref="ArtikelPlanungArchivSet"/> (or all Entries, if no parameters are provided).
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="mandant">Tenant that is used for the fetch operation.</param>
		/// <param name="uncommittedSnapshot">indicates whether all results are taken the database or only committed results.</param>
		/// <returns><see cref="ArtikelPlanungArchivSet"/> that represents all available result data or <see langword="null"/>.</returns>
		public static ArtikelPlanungArchivSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			// A fresh parameter list per call, so the snapshot flag and clauses of one fetch never
			// leak into another.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// primary key clause parameters
			parameters.AddClauseParameter("Mandant", mandant);

			// Only the tenant clause is set here, so every archive entry of that tenant is loaded,
			// across all plans.
			return ArtikelPlanungArchivSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Gets a <see cref="ArtikelPlanungArchivSet"/> (or all Entries, if no parameters are provided).
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="parameters">Parameters that are used for the fetch operation.</param>
		/// <returns><see cref="ArtikelPlanungArchivSet"/> that represents all available result data or <see langword="null"/>.</returns>
		public static ArtikelPlanungArchivSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All overloads end here; what comes back for zero matches is decided by the adapter,
			// and the summary allows null.
			return adapter.Fetch<ArtikelPlanungArchivSet>(parameters);
		}

		/// <summary>
		/// Finds a <see cref="ArtikelPlanungArchivItem"/> in the <see cref="ArtikelPlanungArchivSet"/>, specified by its primary key values.
		/// </summary>
		/// <param name="archivID">Primary key value.</param>
		/// <param name="planPosID">RelatedParents key value.</param>
		/// <param name="planID">RelatedParents key value.</param>
		/// <param name="mandant">RelatedParents key value.</param>
		/// <returns><see cref="ArtikelPlanungArchivItem"/> with the specified Primary key.</returns>
		public ArtikelPlanungArchivItem FindItem(int archivID, int planPosID, int planID, short mandant)
		{
			// The lookup searches only rows already loaded in this set and never queries the
			// database.
			PredicatePropertyCollection preds = new PredicatePropertyCollection();
			// All four key parts must match; the archive ID alone does not pick out a single
			// entry.
			preds.AddEquals("ArchivID", archivID);
			preds.AddEquals("PlanPosID", planPosID);
			preds.AddEquals("PlanID", planID);
			preds.AddEquals("Mandant", mandant);

			// FindFirst returns the first match, so the four-part key is what keeps a lookup from
			// hitting a duplicate.
			return this.FindFirst(preds);
		}

		/// <summary>
		/// Gets a <see cref="ArtikelPlanungArchivSet"/> (or all Entries, if no parameters are provided).
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="planID">ID des Plans.</param>
		/// <param name="mandant">ID des Mandanten.</param>
		/// <param name="uncommittedSnapshot">indicates whether all results are taken the database or only committed results.</param>
		/// <returns><see cref="ArtikelPlanungArchivSet"/> that represents all available result data or <see langword="null"/>.</returns>
		public static ArtikelPlanungArchivSet Fetch(IEntityAdapter adapter, int planID, short mandant, bool uncommittedSnapshot)
		{
			// Used by the plan's lazy archive property to load only the entries that belong to one
			// plan.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// primary key clause parameters
			parameters.AddClauseParameter("PlanID", planID);
			// The plan ID alone is not enough, because the same plan ID can occur under different
			// tenants.
			parameters.AddClauseParameter("Mandant", mandant);

			// Uses the same adapter path as the tenant-only fetch, so both paths return results
			// the same way.
			return ArtikelPlanungArchivSet.Fetch(adapter, parameters);
		}
		#endregion Public Static Methods / Properties / Fields
	}
	#endregion Archiv Set
}
