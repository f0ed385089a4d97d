namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;


	using Renlarex.Core.ComponentModel;	
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents a collection of <see cref="ArchivPJBelegeInfoItem" /> entities.
	/// </summary>
	/// <remarks>
	/// You may easily populate a new instance of this class by calling the static
	/// <see cref="Fetch" /> methods defined in this class.
	/// This instance can the be used as a data source to manipulate the <see cref="ArchivPJBelegeInfoItem" />
	/// items using this API or it may be used as a data source for data-binding
	/// within the UI.
	/// </remarks>
	[Serializable]
	public class ArchivPJBelegeInfoSet : EntitySet<ArchivPJBelegeInfoItem>
	{

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="ArchivPJBelegeInfoSet" /> class.
		/// </summary>
		public ArchivPJBelegeInfoSet()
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
				return typeof(ArchivPJBelegeInfoItem);
			}
		}
		/// <summary>
		/// Fetches a <see cref="ArchivPJBelegeInfoSet" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <returns>An existing <see cref="ArchivPJBelegeInfoSet" /> instance.</returns>
		public static ArchivPJBelegeInfoSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to committed data only.
			return ArchivPJBelegeInfoSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a <see cref="ArchivPJBelegeInfoSet" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <param name="uncommittedSnapshot"><b>true</b> to read not comitted data; <b>false</b> to read commited data only.</param>
		/// <returns>An existing <see cref="ArchivPJBelegeInfoSet" /> instance.</returns>
		public static ArchivPJBelegeInfoSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Only the client is filtered, so all info lines of all documents and changes for that
			// client are loaded.
			parameters.AddClauseParameter(ArchivPJBelegeInfoItem.MandantFieldID, mandant);

			return ArchivPJBelegeInfoSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates a new <see cref="ArchivPJBelegeInfoSet" /> instance and populates it with data matching the passed strongly typed parameters.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="parameters"><see cref="QueryParameterList" /> passed to <see cref="IEntityAdapter.Fetch" /> to fill the new instance with data.</param>
		/// <returns>The created and populated <see cref="ArchivPJBelegeInfoSet" /> instance.</returns>
		public static ArchivPJBelegeInfoSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and fills the set from the given clauses.
			return adapter.Fetch<ArchivPJBelegeInfoSet>(parameters);
		}
		/// <summary>
		/// Finds the first occurence of <see cref="ArchivPJBelegeInfoItem" /> item 
		/// matching the passed values.
		/// </summary>
		/// <remarks>
		/// Typically this method is used to  find an item inside the <see cref="ArchivPJBelegeInfoSet" /> 
		/// based on its primary key (PK).
		/// </remarks>
		/// <param name="aenderungsNr">Unique record key <em>aenderungs nr</em>.</param>
		/// <param name="belID">Unique record key <em>bel id</em>.</param>
		/// <param name="sortierung">Unique record key <em>sortierung</em>.</param>
		/// <param name="erfassungstyp">Unique record key <em>erfassungstyp</em>.</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <returns>The found <see cref="ArchivPJBelegeInfoItem" /> item, or <b>null</b> if not found.</returns>
		public ArchivPJBelegeInfoItem FindItem(int aenderungsNr, int belID, int sortierung, int erfassungstyp, short mandant)
        {
			// Searches only the items already in this set.
			PredicatePropertyCollection values = new PredicatePropertyCollection();

			values.AddEquals(ArchivPJBelegeInfoItem.AenderungsNrFieldID, aenderungsNr);
			values.AddEquals(ArchivPJBelegeInfoItem.BelIDFieldID, belID);
			values.AddEquals(ArchivPJBelegeInfoItem.SortierungFieldID, sortierung);
			values.AddEquals(ArchivPJBelegeInfoItem.ErfassungstypFieldID, erfassungstyp);
			values.AddEquals(ArchivPJBelegeInfoItem.MandantFieldID, mandant);

			// All five key parts must match; with duplicates in the loaded set only the first is
			// returned.
			return this.FindFirst(values);
		}

		#endregion

	}
}
