namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;


	using Renlarex.Core.ComponentModel;	
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents a collection of <see cref="ArchivPicklistenItem" /> entities.
	/// </summary>
	/// <remarks>
	/// You may easily populate a new instance of this class by calling the static
	/// <see cref="Fetch" /> methods defined in this class.
	/// This instance can the be used as a data source to manipulate the <see cref="ArchivPicklistenItem" />
	/// items using this API or it may be used as a data source for data-binding
	/// within the UI.
	/// </remarks>
	[Serializable]
	public class ArchivPicklistenSet : EntitySet<ArchivPicklistenItem>
	{

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="ArchivPicklistenSet" /> class.
		/// </summary>
		public ArchivPicklistenSet()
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
				return typeof(ArchivPicklistenItem);
			}
		}
		/// <summary>
		/// Fetches a <see cref="ArchivPicklistenSet" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <returns>An existing <see cref="ArchivPicklistenSet" /> instance.</returns>
		public static ArchivPicklistenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to committed data only.
			return ArchivPicklistenSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a <see cref="ArchivPicklistenSet" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <param name="uncommittedSnapshot"><b>true</b> to read not comitted data; <b>false</b> to read commited data only.</param>
		/// <returns>An existing <see cref="ArchivPicklistenSet" /> instance.</returns>
		public static ArchivPicklistenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Only the client is filtered, so every archived pick list of that client is returned
			// regardless of change number.
			parameters.AddClauseParameter(ArchivPicklistenItem.MandantFieldID, mandant);

			return ArchivPicklistenSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates a new <see cref="ArchivPicklistenSet" /> instance and populates it with data matching the passed strongly typed parameters.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="parameters"><see cref="QueryParameterList" /> passed to <see cref="IEntityAdapter.Fetch" /> to fill the new instance with data.</param>
		/// <returns>The created and populated <see cref="ArchivPicklistenSet" /> instance.</returns>
		public static ArchivPicklistenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and fills the set from the given clauses.
			return adapter.Fetch<ArchivPicklistenSet>(parameters);
		}
		/// <summary>
		/// Finds the first occurence of <see cref="ArchivPicklistenItem" /> item 
		/// matching the passed values.
		/// </summary>
		/// <param name="aenderungsNr">Unique record key <em>aenderungs nr</em>.</param>
		/// <param name="pickID">Unique record key <em>pick id</em>.</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <returns>The found <see cref="ArchivPicklistenItem" /> item, or <b>null</b> if not found.</returns>
		public ArchivPicklistenItem FindItem(int aenderungsNr, int pickID, short mandant)
        {
			// Searches loaded items only and reads nothing from the database.
			PredicatePropertyCollection values = new PredicatePropertyCollection();

			values.AddEquals(ArchivPicklistenItem.AenderungsNrFieldID, aenderungsNr);
			values.AddEquals(ArchivPicklistenItem.PickIDFieldID, pickID);
			values.AddEquals(ArchivPicklistenItem.MandantFieldID, mandant);

			// Returns the first item matching all three values, or whatever FindFirst yields when
			// none match.
			return this.FindFirst(values);
		}

		#endregion

	}
}
