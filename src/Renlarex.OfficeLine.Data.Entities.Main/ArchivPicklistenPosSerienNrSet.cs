namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;


	using Renlarex.Core.ComponentModel;	
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents a collection of <see cref="ArchivPicklistenPosSerienNrItem" /> entities.
	/// </summary>
	/// <remarks>
	/// You may easily populate a new instance of this class by calling the static
	/// <see cref="Fetch" /> methods defined in this class.
	/// This instance can the be used as a data source to manipulate the <see cref="ArchivPicklistenPosSerienNrItem" />
	/// items using this API or it may be used as a data source for data-binding
	/// within the UI.
	/// </remarks>
	[Serializable]
	public class ArchivPicklistenPosSerienNrSet : EntitySet<ArchivPicklistenPosSerienNrItem>
	{

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="ArchivPicklistenPosSerienNrSet" /> class.
		/// </summary>
		public ArchivPicklistenPosSerienNrSet()
			: base()
		{
		}

		#endregion

		#region Public Methods

		/// <summary>
		/// Gets the type of the object the class represents.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ArchivPicklistenPosSerienNrItem);
			}
		}
		/// <summary>
		/// Fetches a <see cref="ArchivPicklistenPosSerienNrSet" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <returns>An existing <see cref="ArchivPicklistenPosSerienNrSet" /> instance.</returns>
		public static ArchivPicklistenPosSerienNrSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to committed data only.
			return ArchivPicklistenPosSerienNrSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a <see cref="ArchivPicklistenPosSerienNrSet" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <param name="uncommittedSnapshot"><b>true</b> to read not comitted data; <b>false</b> to read commited data only.</param>
		/// <returns>An existing <see cref="ArchivPicklistenPosSerienNrSet" /> instance.</returns>
		public static ArchivPicklistenPosSerienNrSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			// Applies to the whole query; set before the clauses so the returned set reflects the
			// chosen isolation.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Only the client is filtered, so this returns every archived serial number of that
			// client across all change numbers and positions.
			parameters.AddClauseParameter(ArchivPicklistenPosSerienNrItem.MandantFieldID, mandant);

			return ArchivPicklistenPosSerienNrSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates a new <see cref="ArchivPicklistenPosSerienNrSet" /> instance and populates it with data matching the passed strongly typed parameters.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="parameters"><see cref="QueryParameterList" /> passed to <see cref="IEntityAdapter.Fetch" /> to fill the new instance with data.</param>
		/// <returns>The created and populated <see cref="ArchivPicklistenPosSerienNrSet" /> instance.</returns>
		public static ArchivPicklistenPosSerienNrSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and fills the set; an empty set or other outcome when nothing
			// matches is its concern, not this method's.
			return adapter.Fetch<ArchivPicklistenPosSerienNrSet>(parameters);
		}
		/// <summary>
		/// Finds the first occurence of <see cref="ArchivPicklistenPosSerienNrItem" /> item 
		/// matching the passed values.
		/// </summary>
		/// <remarks>
		/// Typically this method is used to  find an item inside the <see cref="ArchivPicklistenPosSerienNrSet" /> 
		/// based on its primary key (PK).
		/// </remarks>
		/// <param name="pickPosId">Unique record key <em>pick pos id</em>.</param>
		/// <param name="seriennummer">Unique record key <em>seriennummer</em>.</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <param name="aenderungsNr">Unique record key <em>aenderungs nr</em>.</param>
		/// <returns>The found <see cref="ArchivPicklistenPosSerienNrItem" /> item, or <b>null</b> if not found.</returns>
		public ArchivPicklistenPosSerienNrItem FindItem(int pickPosId, string seriennummer, short mandant, int aenderungsNr)
        {
			// Searches only the items already loaded in this set; nothing is read from the
			// database.
			PredicatePropertyCollection values = new PredicatePropertyCollection();

			values.AddEquals(ArchivPicklistenPosSerienNrItem.PickPosIdFieldID, pickPosId);
			values.AddEquals(ArchivPicklistenPosSerienNrItem.SeriennummerFieldID, seriennummer);
			values.AddEquals(ArchivPicklistenPosSerienNrItem.MandantFieldID, mandant);
			values.AddEquals(ArchivPicklistenPosSerienNrItem.AenderungsNrFieldID, aenderungsNr);

			// FindFirst returns the first match, so if the loaded set holds duplicates of the key
			// only one is returned; the cast is valid because the set holds only this item type.
			return this.FindFirst(values);
		}

		/// <summary>
		/// Fetches a filtered <see cref="ArchivPicklistenPosSerienNrSet" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="aenderungsNr">Filtered ChangeID value to apply.</param>
		/// <param name="pickPosId">Filtered PickPosID value to apply.</param>
		/// <param name="mandant">Filtered Mandant value to apply.</param>
		/// <param name="uncommittedSnapshot"><b>true</b> to read not comitted data; <b>false</b> to read commited data only.</param>
		/// <returns>An existing <see cref="ArchivPicklistenPosSerienNrSet" /> instance.</returns>
		public static ArchivPicklistenPosSerienNrSet Fetch(IEntityAdapter adapter, int aenderungsNr, int pickPosId, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			// Unlike the mandant-only overload there is no short form of this filter; the caller
			// must always choose the snapshot mode.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Three of the four key parts are filtered, so the result holds all serial numbers of
			// one position in one change, zero or more rows.
			parameters.AddClauseParameter(ArchivPicklistenPosSerienNrItem.AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(ArchivPicklistenPosSerienNrItem.PickPosIdFieldID, pickPosId);
			parameters.AddClauseParameter(ArchivPicklistenPosSerienNrItem.MandantFieldID, mandant);

			return ArchivPicklistenPosSerienNrSet.Fetch(adapter, parameters);
		}

		#endregion

	}
}
