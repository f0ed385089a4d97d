namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

#region ArchivVKPosSet
    /// <summary>An <see cref="IEntitySet{T}"/> for the <see cref="ArchivVKPosItem"/> <see cref="IEntityItem"/> objects.</summary>
    [Serializable]
    public class ArchivVKPosSet : EntitySet<ArchivVKPosItem>
    {
		#region Constructors

		/// <summary>Creates a new <see cref="ArchivVKPosSet"/> instance.</summary>
		public ArchivVKPosSet()
		{
		}
		#endregion

		#region EntitySet<ArchivVKPosItem> Members

		/// <summary>Gets the <see cref="Type"/> that is contained within this <see cref="IEntitySet"/>.</summary>
		/// <value>A <see cref="Type"/> object that specifies the 'Type.EntityType' value for this instance.</value>
		public override System.Type EntityType
		{
			// Must match the item type held in this set.
			get { return typeof(ArchivVKPosItem); }
		}
		#endregion

		#region Public Static Methods

		/// <summary>Fetches the <see cref="ArchivVKPosSet"/> instance matching the specified <see cref="Mandant"/> value.</summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this set.</param>
		/// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field value.</param>
		/// <returns>The <see cref="ArchivVKPosSet"/> instance corresponding to the specified <see cref="Mandant"/>.</returns>
		public static ArchivVKPosSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// The short form reads without an uncommitted snapshot.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>Fetches the <see cref="ArchivVKPosSet"/> instance matching the specified <see cref="Mandant"/> value.</summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this set.</param>
		/// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field value.</param>
		/// <param name="uncommittedSnapshot">A <see cref="bool"/> that specifies whether to read all rows in their latest state, regardless of outstanding changes.</param>
		/// <returns>The <see cref="ArchivVKPosSet"/> instance corresponding to the specified <see cref="Mandant"/>.</returns>
		public static ArchivVKPosSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			// Only Mandant is used as a filter, so all position rows of the client are read.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Uses the field name constant of the position item so the set uses the same column
			// name.
			parameters.AddClauseParameter(ArchivVKPosItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Fetches the <see cref="ArchivVKPosSet"/> instances matching the specified <see cref="QueryParameterList"/>.</summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this set.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> that specifies the predicate for the query operation.</param>
		/// <returns>An <see cref="ArchivVKPosSet"/> instance that corresponds to the specified <see cref="QueryParameterList"/>.</returns>
		public static ArchivVKPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and fills the set from the parameters.
			return adapter.Fetch<ArchivVKPosSet>(parameters);
		}

		/// <summary>Finds an <see cref="ArchivVKPosItem"/> in this set with the specified primary key.</summary>
		/// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
		/// <param name="belPosID">An <see cref="int"/> value that specifies the 'BelPosID' field key value.</param>
		/// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
		/// <returns>The first <see cref="ArchivVKPosItem"/> object in this set that matches the specified primary key if found; otherwise, null.</returns>
		public ArchivVKPosItem FindItem(int aenderungsNr, int belPosID, short mandant)
		{
			// The key here has three parts, AenderungsNr, BelPosID and Mandant, and the search
			// runs only over loaded items.
			PredicatePropertyCollection filterProperties = new PredicatePropertyCollection();
			filterProperties.AddEquals(ArchivVKPosItem.AenderungsNrFieldID, aenderungsNr);
			filterProperties.AddEquals(ArchivVKPosItem.BelPosIDFieldID, belPosID);
			filterProperties.AddEquals(ArchivVKPosItem.MandantFieldID, mandant);
			// Returns the first match, or null when none matches.
			return FindFirst(filterProperties);
		}
		#endregion
	}
#endregion
}
