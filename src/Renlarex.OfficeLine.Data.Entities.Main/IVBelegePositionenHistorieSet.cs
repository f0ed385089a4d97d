namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	#region Class IVBelegePositionenHistorieSet

	/// <summary>
	/// Represents a set (list) of 'IVBelegePositionenHistorieItem' instances.
	/// </summary>
	[Serializable()]
	public class IVBelegePositionenHistorieSet : EntitySet<IVBelegePositionenHistorieItem>
	{
		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegePositionenHistorieSet"/> class.
		/// </summary>
		public IVBelegePositionenHistorieSet()
		{
		}
		#endregion  // Constructors

		#region Properties
		/// <summary>
		/// Indicates the real business- or master-data type that is represented by this set.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(IVBelegePositionenHistorieItem); }
		}
		#endregion  // Properties

		#region Methods -- Fetch
		/// <summary>
		/// Fetches items of this set type from the store.
		/// </summary>
		/// <remarks>
		/// This method fills this <see cref="IVBelegePositionenHistorieSet"/> instance with data of existing
		/// entities in the store.
		/// </remarks>
		public static IVBelegePositionenHistorieSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads the whole history of one company, which can be large.
			return IVBelegePositionenHistorieSet.Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Fetches items of this set type from the store.
		/// </summary>
		/// <remarks>
		/// This method fills this <see cref="IVBelegePositionenHistorieSet"/> instance with data of existing
		/// entities in the store.
		/// </remarks>
		public static IVBelegePositionenHistorieSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" equals IVBelegePositionenHistorieItem.MandantFieldID; both
			// must change together if the field is renamed.
			parameters.AddClauseParameter("Mandant", mandant);
			return IVBelegePositionenHistorieSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches items of this set type from the store.
		/// </summary>
		/// <remarks>
		/// This method fills this <see cref="IVBelegePositionenHistorieSet"/> instance with data of existing
		/// entities in the store.
		/// </remarks>
		public new static IVBelegePositionenHistorieSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and returns a new set; this hides the base Fetch to give the
			// typed result.
			return adapter.Fetch<IVBelegePositionenHistorieSet>(parameters);
		}
		#endregion  // Methods -- Fetch

		#region Methods
		/// <summary>
		/// Searches this <see cref="IVBelegePositionenHistorieSet"/> for an item with the specified properties.
		/// </summary>
		public IVBelegePositionenHistorieItem FindItem(short mandant, int zaehllisteID, int position)
		{
			// Searches only the items already loaded in this set; it does not query the store.
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals(IVBelegePositionenHistorieItem.MandantFieldID, mandant);
			properties.AddEquals(IVBelegePositionenHistorieItem.ZaehllisteIDFieldID, zaehllisteID);
			properties.AddEquals(IVBelegePositionenHistorieItem.PositionFieldID, position);
			// Returns the first match of the three-field key; the caller must handle a result with
			// no match.
			return this.FindFirst(properties);
		}
		#endregion  // Methods
	}
	#endregion  // Class IVBelegePositionenHistorieSet
}
