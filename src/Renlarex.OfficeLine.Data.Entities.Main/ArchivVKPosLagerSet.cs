namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

#region ArchivVKPosLagerSet
    /// <summary>An <see cref="IEntitySet{T}"/> for the <see cref="ArchivVKPosLagerItem"/> <see cref="IEntityItem"/> objects.</summary>
    [Serializable]
    public class ArchivVKPosLagerSet : EntitySet<ArchivVKPosLagerItem>
    {
		#region Constructors

		/// <summary>Creates a new <see cref="ArchivVKPosLagerSet"/> instance.</summary>
		public ArchivVKPosLagerSet()
		{
		}
		#endregion

		#region EntitySet<ArchivVKPosLagerItem> Members

		/// <summary>Gets the <see cref="Type"/> that is contained within this <see cref="IEntitySet"/>.</summary>
		/// <value>A <see cref="Type"/> object that specifies the 'Type.EntityType' value for this instance.</value>
		public override System.Type EntityType
		{
			// Must name the item type the set holds, the same type the item class reports.
			get { return typeof(ArchivVKPosLagerItem); }
		}
		#endregion

		#region Public Static Methods

		/// <summary>Fetches the <see cref="ArchivVKPosLagerSet"/> instance matching the specified <see cref="Mandant"/> value.</summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this set.</param>
		/// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field value.</param>
		/// <returns>The <see cref="ArchivVKPosLagerSet"/> instance corresponding to the specified <see cref="Mandant"/>.</returns>
		public static ArchivVKPosLagerSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// The short form reads without an uncommitted snapshot.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>Fetches the <see cref="ArchivVKPosLagerSet"/> instance matching the specified <see cref="Mandant"/> value.</summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this set.</param>
		/// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field value.</param>
		/// <param name="uncommittedSnapshot">A <see cref="bool"/> that specifies whether to read all rows in their latest state, regardless of outstanding changes.</param>
		/// <returns>The <see cref="ArchivVKPosLagerSet"/> instance corresponding to the specified <see cref="Mandant"/>.</returns>
		public static ArchivVKPosLagerSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			// Only Mandant goes into the predicate, so every row of that client is loaded at once,
			// with no filter on the other key fields.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Uses the field name constant of the item class, so the set and the item always refer
			// to the same column name.
			parameters.AddClauseParameter(ArchivVKPosLagerItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Fetches the <see cref="ArchivVKPosLagerSet"/> instances matching the specified <see cref="QueryParameterList"/>.</summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this set.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> that specifies the predicate for the query operation.</param>
		/// <returns>An <see cref="ArchivVKPosLagerSet"/> instance that corresponds to the specified <see cref="QueryParameterList"/>.</returns>
		public static ArchivVKPosLagerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter fills a new set from the parameters; for no matching rows the result
			// depends on the adapter.
			return adapter.Fetch<ArchivVKPosLagerSet>(parameters);
		}

		/// <summary>Finds an <see cref="ArchivVKPosLagerItem"/> in this set with the specified primary key.</summary>
		/// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
		/// <param name="belPosID">An <see cref="int"/> value that specifies the 'BelPosID' field key value.</param>
		/// <param name="belPosStID">An <see cref="int"/> value that specifies the 'BelPosStID' field key value.</param>
		/// <param name="platzID">An <see cref="int"/> value that specifies the 'PlatzID' field key value.</param>
		/// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
		/// <returns>The first <see cref="ArchivVKPosLagerItem"/> object in this set that matches the specified primary key if found; otherwise, null.</returns>
		public ArchivVKPosLagerItem FindItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, short mandant)
		{
			// Searches only the items already loaded into this set; the database is not queried.
			PredicatePropertyCollection filterProperties = new PredicatePropertyCollection();
			filterProperties.AddEquals(ArchivVKPosLagerItem.AenderungsNrFieldID, aenderungsNr);
			filterProperties.AddEquals(ArchivVKPosLagerItem.BelPosIDFieldID, belPosID);
			filterProperties.AddEquals(ArchivVKPosLagerItem.BelPosStIDFieldID, belPosStID);
			filterProperties.AddEquals(ArchivVKPosLagerItem.PlatzIDFieldID, platzID);
			filterProperties.AddEquals(ArchivVKPosLagerItem.MandantFieldID, mandant);
			// FindFirst gives the first match, or null when none of the loaded items has all five
			// values.
			return FindFirst(filterProperties);
		}
		#endregion
	}
#endregion
}
