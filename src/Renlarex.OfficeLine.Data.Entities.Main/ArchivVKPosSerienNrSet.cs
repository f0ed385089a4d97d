namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

#region ArchivVKPosSerienNrSet
    /// <summary>An <see cref="IEntitySet{T}"/> for the <see cref="ArchivVKPosSerienNrItem"/> <see cref="IEntityItem"/> objects.</summary>
    [Serializable]
    public class ArchivVKPosSerienNrSet : EntitySet<ArchivVKPosSerienNrItem>
    {
		#region Constructors

		/// <summary>Creates a new <see cref="ArchivVKPosSerienNrSet"/> instance.</summary>
		public ArchivVKPosSerienNrSet()
		{
		}
		#endregion

		#region EntitySet<ArchivVKPosSerienNrItem> Members

		/// <summary>Gets the <see cref="Type"/> that is contained within this <see cref="IEntitySet"/>.</summary>
		/// <value>A <see cref="Type"/> object that specifies the 'Type.EntityType' value for this instance.</value>
		public override System.Type EntityType
		{
			// Must match the item type held in the set.
			get { return typeof(ArchivVKPosSerienNrItem); }
		}
		#endregion

		#region Public Static Methods

		/// <summary>Fetches the <see cref="ArchivVKPosSerienNrSet"/> instance matching the specified <see cref="Mandant"/> value.</summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this set.</param>
		/// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field value.</param>
		/// <returns>The <see cref="ArchivVKPosSerienNrSet"/> instance corresponding to the specified <see cref="Mandant"/>.</returns>
		public static ArchivVKPosSerienNrSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// The short form reads without an uncommitted snapshot.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>Fetches the <see cref="ArchivVKPosSerienNrSet"/> instance matching the specified <see cref="Mandant"/> value.</summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this set.</param>
		/// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field value.</param>
		/// <param name="uncommittedSnapshot">A <see cref="bool"/> that specifies whether to read all rows in their latest state, regardless of outstanding changes.</param>
		/// <returns>The <see cref="ArchivVKPosSerienNrSet"/> instance corresponding to the specified <see cref="Mandant"/>.</returns>
		public static ArchivVKPosSerienNrSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			// Filters only on Mandant, so all serial number rows of the client are loaded.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Uses the item's field name constant so both classes refer to one column name.
			parameters.AddClauseParameter(ArchivVKPosSerienNrItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Fetches the <see cref="ArchivVKPosSerienNrSet"/> instances matching the specified <see cref="QueryParameterList"/>.</summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this set.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> that specifies the predicate for the query operation.</param>
		/// <returns>An <see cref="ArchivVKPosSerienNrSet"/> instance that corresponds to the specified <see cref="QueryParameterList"/>.</returns>
		public static ArchivVKPosSerienNrSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and fills the set from the given parameters.
			return adapter.Fetch<ArchivVKPosSerienNrSet>(parameters);
		}

		/// <summary>Finds an <see cref="ArchivVKPosSerienNrItem"/> in this set with the specified primary key.</summary>
		/// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
		/// <param name="belPosID">An <see cref="int"/> value that specifies the 'BelPosID' field key value.</param>
		/// <param name="belPosStID">An <see cref="int"/> value that specifies the 'BelPosStID' field key value.</param>
		/// <param name="platzID">An <see cref="int"/> value that specifies the 'PlatzID' field key value.</param>
		/// <param name="seriennummer">A <see cref="string"/> value that specifies the 'Seriennummer' field key value.</param>
		/// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
		/// <returns>The first <see cref="ArchivVKPosSerienNrItem"/> object in this set that matches the specified primary key if found; otherwise, null.</returns>
		public ArchivVKPosSerienNrItem FindItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, string seriennummer, short mandant)
		{
			// Searches only the loaded items; no database query is made.
			PredicatePropertyCollection filterProperties = new PredicatePropertyCollection();
			filterProperties.AddEquals(ArchivVKPosSerienNrItem.AenderungsNrFieldID, aenderungsNr);
			filterProperties.AddEquals(ArchivVKPosSerienNrItem.BelPosIDFieldID, belPosID);
			filterProperties.AddEquals(ArchivVKPosSerienNrItem.BelPosStIDFieldID, belPosStID);
			filterProperties.AddEquals(ArchivVKPosSerienNrItem.PlatzIDFieldID, platzID);
			// The serial number is compared as given, so a null argument looks for items whose
			// serial number is null.
			filterProperties.AddEquals(ArchivVKPosSerienNrItem.SeriennummerFieldID, seriennummer);
			filterProperties.AddEquals(ArchivVKPosSerienNrItem.MandantFieldID, mandant);
			// Returns the first match, or null when none of the loaded items matches all six
			// values.
			return FindFirst(filterProperties);
		}
		#endregion
	}
#endregion
}
