namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;


	using Renlarex.Core.ComponentModel;	
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents a collection of <see cref="ArchivPJBelegeItem" /> entities.
	/// </summary>
	/// <remarks>
	/// You may easily populate a new instance of this class by calling the static
	/// <see cref="Fetch" /> methods defined in this class.
	/// This instance can the be used as a data source to manipulate the <see cref="ArchivPJBelegeItem" />
	/// items using this API or it may be used as a data source for data-binding
	/// within the UI.
	/// </remarks>
	[Serializable]
	public class ArchivPJBelegeSet : EntitySet<ArchivPJBelegeItem>
	{

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="ArchivPJBelegeSet" /> class.
		/// </summary>
		public ArchivPJBelegeSet()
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
				return typeof(ArchivPJBelegeItem);
			}
		}
		/// <summary>
		/// Fetches a <see cref="ArchivPJBelegeSet" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <returns>An existing <see cref="ArchivPJBelegeSet" /> instance.</returns>
		public static ArchivPJBelegeSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to committed data only.
			return ArchivPJBelegeSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a <see cref="ArchivPJBelegeSet" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <param name="uncommittedSnapshot"><b>true</b> to read not comitted data; <b>false</b> to read commited data only.</param>
		/// <returns>An existing <see cref="ArchivPJBelegeSet" /> instance.</returns>
		public static ArchivPJBelegeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Only the client is filtered, so totals rows of all documents and changes for that
			// client are loaded.
			parameters.AddClauseParameter(ArchivPJBelegeItem.MandantFieldID, mandant);

			return ArchivPJBelegeSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates a new <see cref="ArchivPJBelegeSet" /> instance and populates it with data matching the passed strongly typed parameters.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="parameters"><see cref="QueryParameterList" /> passed to <see cref="IEntityAdapter.Fetch" /> to fill the new instance with data.</param>
		/// <returns>The created and populated <see cref="ArchivPJBelegeSet" /> instance.</returns>
		public static ArchivPJBelegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and fills the set from the given clauses.
			return adapter.Fetch<ArchivPJBelegeSet>(parameters);
		}
		/// <summary>
		/// Finds the first occurence of <see cref="ArchivPJBelegeItem" /> item 
		/// matching the passed values.
		/// </summary>
		/// <remarks>
		/// Typically this method is used to  find an item inside the <see cref="ArchivPJBelegeSet" /> 
		/// based on its primary key (PK).
		/// </remarks>
		/// <param name="aenderungsNr">Unique record key <em>aenderungs nr</em>.</param>
		/// <param name="belID">Unique record key <em>bel id</em>.</param>
		/// <param name="erfassungstyp">Unique record key <em>erfassungstyp</em>.</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <returns>The found <see cref="ArchivPJBelegeItem" /> item, or <b>null</b> if not found.</returns>
		public ArchivPJBelegeItem FindItem(int aenderungsNr, int belID, int erfassungstyp, short mandant)
        {
			// Searches loaded items only; no database access.
			PredicatePropertyCollection values = new PredicatePropertyCollection();

			values.AddEquals(ArchivPJBelegeItem.AenderungsNrFieldID, aenderungsNr);
			values.AddEquals(ArchivPJBelegeItem.BelIDFieldID, belID);
			values.AddEquals(ArchivPJBelegeItem.ErfassungstypFieldID, erfassungstyp);
			values.AddEquals(ArchivPJBelegeItem.MandantFieldID, mandant);

			// Returns the first item matching all four values; the cast holds because the set
			// holds only this item type.
			return this.FindFirst(values);
		}

		#endregion

	}
}
