namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

#region ArchivVKStaffelrabatteSet
    /// <summary>An <see cref="IEntitySet{T}"/> for the <see cref="ArchivVKStaffelrabatteItem"/> <see cref="IEntityItem"/> objects.</summary>
    [Serializable]
    public class ArchivVKStaffelrabatteSet : EntitySet<ArchivVKStaffelrabatteItem>
    {
		#region Constructors

		/// <summary>Creates a new <see cref="ArchivVKStaffelrabatteSet"/> instance.</summary>
		public ArchivVKStaffelrabatteSet()
		{
		}
		#endregion

		#region EntitySet<ArchivVKStaffelrabatteItem> Members

		/// <summary>Gets the <see cref="Type"/> that is contained within this <see cref="IEntitySet"/>.</summary>
		/// <value>A <see cref="Type"/> object that specifies the 'Type.EntityType' value for this instance.</value>
		public override System.Type EntityType
		{
			// Must match the item type held in this set.
			get { return typeof(ArchivVKStaffelrabatteItem); }
		}
		#endregion

		#region Public Static Methods

		/// <summary>Fetches the <see cref="ArchivVKStaffelrabatteSet"/> instance matching the specified <see cref="Mandant"/> value.</summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this set.</param>
		/// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field value.</param>
		/// <returns>The <see cref="ArchivVKStaffelrabatteSet"/> instance corresponding to the specified <see cref="Mandant"/>.</returns>
		public static ArchivVKStaffelrabatteSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// The short form reads without an uncommitted snapshot.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>Fetches the <see cref="ArchivVKStaffelrabatteSet"/> instance matching the specified <see cref="Mandant"/> value.</summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this set.</param>
		/// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field value.</param>
		/// <param name="uncommittedSnapshot">A <see cref="bool"/> that specifies whether to read all rows in their latest state, regardless of outstanding changes.</param>
		/// <returns>The <see cref="ArchivVKStaffelrabatteSet"/> instance corresponding to the specified <see cref="Mandant"/>.</returns>
		public static ArchivVKStaffelrabatteSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			// Filters only on Mandant, so all tiered discount rows of the client are loaded.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Uses the item's field name constant so both classes refer to one column name.
			parameters.AddClauseParameter(ArchivVKStaffelrabatteItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Fetches the <see cref="ArchivVKStaffelrabatteSet"/> instances matching the specified <see cref="QueryParameterList"/>.</summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this set.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> that specifies the predicate for the query operation.</param>
		/// <returns>An <see cref="ArchivVKStaffelrabatteSet"/> instance that corresponds to the specified <see cref="QueryParameterList"/>.</returns>
		public static ArchivVKStaffelrabatteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and fills the set from the parameters.
			return adapter.Fetch<ArchivVKStaffelrabatteSet>(parameters);
		}

		/// <summary>Finds an <see cref="ArchivVKStaffelrabatteItem"/> in this set with the specified primary key.</summary>
		/// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
		/// <param name="belID">An <see cref="int"/> value that specifies the 'BelID' field key value.</param>
		/// <param name="rabattID">An <see cref="int"/> value that specifies the 'RabattID' field key value.</param>
		/// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
		/// <returns>The first <see cref="ArchivVKStaffelrabatteItem"/> object in this set that matches the specified primary key if found; otherwise, null.</returns>
		public ArchivVKStaffelrabatteItem FindItem(int aenderungsNr, int belID, int rabattID, short mandant)
		{
			// Searches only the loaded items by the four key values; no database query is made.
			PredicatePropertyCollection filterProperties = new PredicatePropertyCollection();
			filterProperties.AddEquals(ArchivVKStaffelrabatteItem.AenderungsNrFieldID, aenderungsNr);
			filterProperties.AddEquals(ArchivVKStaffelrabatteItem.BelIDFieldID, belID);
			filterProperties.AddEquals(ArchivVKStaffelrabatteItem.RabattIDFieldID, rabattID);
			filterProperties.AddEquals(ArchivVKStaffelrabatteItem.MandantFieldID, mandant);
			// Returns the first match, or null when none matches.
			return FindFirst(filterProperties);
		}
		#endregion
	}
#endregion
}
