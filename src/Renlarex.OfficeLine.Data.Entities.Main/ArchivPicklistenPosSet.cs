namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;


	using Renlarex.Core.ComponentModel;	
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents a collection of <see cref="ArchivPicklistenPosItem" /> entities.
	/// </summary>
	/// <remarks>
	/// You may easily populate a new instance of this class by calling the static
	/// <see cref="Fetch" /> methods defined in this class.
	/// This instance can the be used as a data source to manipulate the <see cref="ArchivPicklistenPosItem" />
	/// items using this API or it may be used as a data source for data-binding
	/// within the UI.
	/// </remarks>
	[Serializable]
	public class ArchivPicklistenPosSet : EntitySet<ArchivPicklistenPosItem>
	{

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="ArchivPicklistenPosSet" /> class.
		/// </summary>
		public ArchivPicklistenPosSet()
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
				return typeof(ArchivPicklistenPosItem);
			}
		}
		/// <summary>
		/// Fetches a <see cref="ArchivPicklistenPosSet" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <returns>An existing <see cref="ArchivPicklistenPosSet" /> instance.</returns>
		public static ArchivPicklistenPosSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to committed data only.
			return ArchivPicklistenPosSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a <see cref="ArchivPicklistenPosSet" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <param name="uncommittedSnapshot"><b>true</b> to read not comitted data; <b>false</b> to read commited data only.</param>
		/// <returns>An existing <see cref="ArchivPicklistenPosSet" /> instance.</returns>
		public static ArchivPicklistenPosSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Only the client is filtered, so the set spans all change numbers and pick lists of
			// that client.
			parameters.AddClauseParameter(ArchivPicklistenPosItem.MandantFieldID, mandant);

			return ArchivPicklistenPosSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates a new <see cref="ArchivPicklistenPosSet" /> instance and populates it with data matching the passed strongly typed parameters.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="parameters"><see cref="QueryParameterList" /> passed to <see cref="IEntityAdapter.Fetch" /> to fill the new instance with data.</param>
		/// <returns>The created and populated <see cref="ArchivPicklistenPosSet" /> instance.</returns>
		public static ArchivPicklistenPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and fills the set from the given clauses.
			return adapter.Fetch<ArchivPicklistenPosSet>(parameters);
		}
		/// <summary>
		/// Finds the first occurence of <see cref="ArchivPicklistenPosItem" /> item 
		/// matching the passed values.
		/// </summary>
		/// <param name="aenderungsNr">Unique record key <em>aenderungs nr</em>.</param>
		/// <param name="pickPosID">Unique record key <em>pick pos id</em>.</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <returns>The found <see cref="ArchivPicklistenPosItem" /> item, or <b>null</b> if not found.</returns>
		public ArchivPicklistenPosItem FindItem(int aenderungsNr, int pickPosID, short mandant)
        {
			// Matches against loaded items only; no database access.
			PredicatePropertyCollection values = new PredicatePropertyCollection();

			values.AddEquals(ArchivPicklistenPosItem.AenderungsNrFieldID, aenderungsNr);
			// The position key constant is spelled PickPosIDFieldID on the position item, unlike
			// PickPosIdFieldID on the serial-number item.
			values.AddEquals(ArchivPicklistenPosItem.PickPosIDFieldID, pickPosID);
			values.AddEquals(ArchivPicklistenPosItem.MandantFieldID, mandant);

			// Returns the first match; the cast holds because the set contains only position
			// items.
			return this.FindFirst(values);
		}

		/// <summary>
		/// Fetches a filtered <see cref="ArchivPicklistenPosSet" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="aenderungsNr">Filtered ChangeID value to apply.</param>
		/// <param name="pickID">Filtered PickID value to apply.</param>
		/// <param name="mandant">Filtered Mandant value to apply.</param>
		/// <param name="uncommittedSnapshot"><b>true</b> to read not comitted data; <b>false</b> to read commited data only.</param>
		/// <returns>An existing <see cref="ArchivPicklistenPosSet" /> instance.</returns>
		public static ArchivPicklistenPosSet Fetch(IEntityAdapter adapter, int aenderungsNr, int pickID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;

			parameters.AddClauseParameter(ArchivPicklistenPosItem.AenderungsNrFieldID, aenderungsNr);
			// This filter uses a literal column name rather than a field constant, so it is not
			// updated if the position item's constants are renamed; it selects all positions of
			// one pick list in one change.
			parameters.AddClauseParameter("PickID", pickID);
			parameters.AddClauseParameter(ArchivPicklistenPosItem.MandantFieldID, mandant);

			return ArchivPicklistenPosSet.Fetch(adapter, parameters);
		}

		#endregion

	}
}
