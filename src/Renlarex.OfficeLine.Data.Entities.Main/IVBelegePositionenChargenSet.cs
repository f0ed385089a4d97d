namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	#region Class IVBelegePositionenChargenSet

	/// <summary>
	/// Represents a set (list) of 'IVBelegePositionenChargenItem' instances.
	/// </summary>
	[Serializable()]
	public class IVBelegePositionenChargenSet : EntitySet<IVBelegePositionenChargenItem>
	{
		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegePositionenChargenSet"/> class.
		/// </summary>
		public IVBelegePositionenChargenSet()
		{
		}
		#endregion  // Constructors

		#region Properties
		/// <summary>
		/// Indicates the real business- or master-data type that is represented by this set.
		/// </summary>
		public override Type EntityType
		{
			// Names the item type, not the set type, so the adapter knows which entity each row
			// becomes.
			get { return typeof(IVBelegePositionenChargenItem); }
		}
		#endregion  // Properties

		#region Methods -- Fetch
		/// <summary>
		/// Fetches items of this set type from the store.
		/// </summary>
		/// <remarks>
		/// This method fills this <see cref="IVBelegePositionenChargenSet"/> instance with data of existing
		/// entities in the store.
		/// </remarks>
		public static IVBelegePositionenChargenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every row of one company (Mandant), which can be many rows; use the overload
			// with list and position to narrow it.
			return IVBelegePositionenChargenSet.Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Fetches items of this set type from the store.
		/// </summary>
		/// <remarks>
		/// This method fills this <see cref="IVBelegePositionenChargenSet"/> instance with data of existing
		/// entities in the store.
		/// </remarks>
		public static IVBelegePositionenChargenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" equals IVBelegePositionenChargenItem.MandantFieldID; both must
			// change together if the field is renamed.
			parameters.AddClauseParameter("Mandant", mandant);
			return IVBelegePositionenChargenSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches items of this set type from the store.
		/// </summary>
		/// <remarks>
		/// This method fills this <see cref="IVBelegePositionenChargenSet"/> instance with data of existing
		/// entities in the store.
		/// </remarks>
		public new static IVBelegePositionenChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The set type is passed to the adapter, which fills a new set rather than this
			// instance.
			return adapter.Fetch<IVBelegePositionenChargenSet>(parameters);
		}
		#endregion  // Methods -- Fetch

		#region Methods
		/// <summary>
		/// Searches this <see cref="IVBelegePositionenChargenSet"/> for an item with the specified properties.
		/// </summary>
		public IVBelegePositionenChargenItem FindItem(int zaehllisteID, int position, short mandant, string charge, int bestandsID, int iVBestandsID)
		{
			// Searches only the items already loaded in this set; it does not query the store.
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals(IVBelegePositionenChargenItem.ZaehllisteIDFieldID, zaehllisteID);
			properties.AddEquals(IVBelegePositionenChargenItem.PositionFieldID, position);
			properties.AddEquals(IVBelegePositionenChargenItem.MandantFieldID, mandant);
			properties.AddEquals(IVBelegePositionenChargenItem.ChargeFieldID, charge);
			properties.AddEquals(IVBelegePositionenChargenItem.BestandsIDFieldID, bestandsID);
			properties.AddEquals(IVBelegePositionenChargenItem.IVBestandsIDFieldID, iVBestandsID);
			// Returns the first match; the caller must handle a result with no match.
			return this.FindFirst(properties);
		}
		#endregion  // Methods

		#region Methods -- Create, Fetch, Delete
		/// <summary>
		/// Fetches items of this set type from the store.
		/// </summary>
		/// <remarks>
		/// This method fills this <see cref="IVBelegePositionenChargenSet"/> instance with data of existing
		/// entities in the store.
		/// </remarks>
		public static IVBelegePositionenChargenSet Fetch(IEntityAdapter adapter, short mandant, int zaehllisteID, int position, bool uncommittedSnapshot)
		{
			// Narrows the load to the batch rows of one count-list line, that is one company, list
			// and position, across all batches and stock IDs.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IVBelegePositionenChargenItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(IVBelegePositionenChargenItem.ZaehllisteIDFieldID, zaehllisteID);
			parameters.AddClauseParameter(IVBelegePositionenChargenItem.PositionFieldID, position);
			return IVBelegePositionenChargenSet.Fetch(adapter, parameters);
		}
		#endregion  // Methods -- Create, Fetch, Delete
	}
	#endregion  // Class IVBelegePositionenChargenSet
}
