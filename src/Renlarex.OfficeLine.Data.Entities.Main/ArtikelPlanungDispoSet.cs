using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Dispo Set
	/// <summary>
	/// Collection of dispositions; its static fetch filters by tenant only, with no narrower scope
	/// offered.
	/// </summary>
	[Serializable()]
	public class ArtikelPlanungDispoSet : EntitySet<ArtikelPlanungDispoItem>
	{
		#region Constructors
		/// <summary>
		/// Defaukt constructor.
		/// </summary>
		public ArtikelPlanungDispoSet() : base() {}
		#endregion Constructors

		#region Overridden Properties
		/// <summary>
		/// EntityType that is stored in this EntitySet.
		/// </summary>
		public override Type EntityType
		{
			// Must match the generic item type of the set.
			get
			{
				// The item type the adapter builds for each row.
				return typeof(ArtikelPlanungDispoItem);
			}
		}
		#endregion Overridden properties

		#region Public Static Methods / Properties / Fields
		/// <summary>
		/// Gets a <see cref="ArtikelPlanungDispoSet"/> (or all Entries, if no parameters are provided).
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="mandant">Tenant that is used for the fetch operation.</param>
		/// <returns><see cref="ArtikelPlanungDispoSet"/> that represents all available result data or <see langword="null"/>.</returns>
		public static ArtikelPlanungDispoSet Fetch(IEntityAdapter adapter, Int16 mandant )
		{
			// Reads committed rows only.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Gets a <see cref="ArtikelPlanungDispoSet"/> (or all Entries, if no parameters are provided).
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="mandant">Tenant that is used for the fetch operation.</param>
		/// <param name="uncommittedSnapshot">indicates whether all results are taken the database or only committed results.</param>
		/// <returns><see cref="ArtikelPlanungDispoSet"/> that represents all available result data or <see langword="null"/>.</returns>
		public static ArtikelPlanungDispoSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			// A fresh parameter list for each fetch.
			QueryParameterList parameters = new QueryParameterList();
			// True lets the read see rows that other transactions have not yet committed.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// primary key clause parameters
			parameters.AddClauseParameter(ArtikelPlanungDispoItem.MandantFieldID, mandant);

			// Loads every disposition of the tenant, which can be large.
			return ArtikelPlanungDispoSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Gets a <see cref="ArtikelPlanungDispoSet"/> (or all Entries, if no parameters are provided).
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="parameters">Parameters that are used for the fetch operation.</param>
		/// <returns><see cref="ArtikelPlanungDispoSet"/> that represents all available result data or <see langword="null"/>.</returns>
		public static ArtikelPlanungDispoSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The shared fetch path used by both overloads.
			return adapter.Fetch<ArtikelPlanungDispoSet>(parameters);
		}

		/// <summary>
		/// Finds a <see cref="ArtikelPlanungDispoItem"/> in the <see cref="ArtikelPlanungDispoSet"/>, specified by its primary key values.
		/// </summary>
		/// <param name="posID">Primary key value.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <returns><see cref="ArtikelPlanungDispoItem"/> with the specified Primary key.</returns>
		public ArtikelPlanungDispoItem FindItem(Int32 posID, Int16 mandant)
		{
			// Searches only the rows already loaded and never goes to the database.
			PredicatePropertyCollection preds = new PredicatePropertyCollection();
			preds.AddEquals(ArtikelPlanungDispoItem.PosIDFieldID, posID);
			// Tenant is part of the key, so a lookup without it could match a row of another
			// tenant.
			preds.AddEquals(ArtikelPlanungDispoItem.MandantFieldID, mandant);

			// Returns the first match, or whatever FindFirst gives when nothing matches.
			return this.FindFirst(preds);
		}
		#endregion Public Static Methods / Properties / Fields
	}
	#endregion Dispo Set
}
