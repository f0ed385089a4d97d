namespace Renlarex.OfficeLine.Data.Entities.Global.DataFactories
{
	/// <summary>
	/// Entity factory for table [ELBELORAfATabelleA].
	/// </summary>
	public class AfATabelleAFactory : EntityFactory<AfATabelleAItem, AfATabelleASet>
	{
		/// <summary>
		/// Instantiates an entity factory with the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter to use.</param>
		public AfATabelleAFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}

		/// <summary>
        /// Creates a new item.
        /// </summary>
		/// <remarks>
		/// The entity factory initializes the created item with the adapter and 
		/// the correct table information.
		/// </remarks>
        /// <param name="index1">Column[Index1].</param>
		/// <param name="index2">Column[Index2].</param>
		/// <param name="index3">Column[Index3].</param>
		/// <param name="index4">Column[Index4].</param>
		/// <param name="index5">Column[Index5].</param>
		/// <param name="index6">Column[Index6].</param>
        public AfATabelleAItem Create(short index1, short index2, short index3, short index4, short index5, short index6)
		{
			// The key values are passed straight through to the item's Create method together with
			// the factory's adapter. Nothing is checked or read here.
			return AfATabelleAItem.Create(base.Adapter, index1, index2, index3, index4, index5, index6);
		}

		/// <summary>
        /// Gets the item with the specified key.
        /// </summary>
        /// <param name="index1">Column[Index1].</param>
		/// <param name="index2">Column[Index2].</param>
		/// <param name="index3">Column[Index3].</param>
		/// <param name="index4">Column[Index4].</param>
		/// <param name="index5">Column[Index5].</param>
		/// <param name="index6">Column[Index6].</param>
        /// <returns>An initialized entity object with the specified keys.</returns>
		/// <remarks>
		/// The entity factory initializes the created item with the adapter.
		/// </remarks>
		public AfATabelleAItem GetItem(short index1, short index2, short index3, short index4, short index5, short index6)
        {
			// This overload always reads with uncommittedSnapshot false. What it returns when no
			// row matches is decided by AfATabelleAItem.Fetch.
			return AfATabelleAItem.Fetch(base.Adapter, index1, index2, index3, index4, index5, index6, false);
		}

		/// <summary>
        /// Gets the item with the specified key.
        /// </summary>
        /// <param name="index1">Column[Index1].</param>
		/// <param name="index2">Column[Index2].</param>
		/// <param name="index3">Column[Index3].</param>
		/// <param name="index4">Column[Index4].</param>
		/// <param name="index5">Column[Index5].</param>
		/// <param name="index6">Column[Index6].</param>
        /// <param name="uncommittedSnapshot">Determines whether uncomitted 
        /// updates should be used before reading another value.</param>
        /// <returns>An initialized entity object with the specified keys.</returns>
		/// <remarks>
		/// The entity factory initializes the created item with the adapter.
		/// </remarks>
		public AfATabelleAItem GetItem(short index1, short index2, short index3, short index4, short index5, short index6, bool uncommittedSnapshot)
		{
			// Same as the overload without the flag, except that the caller chooses
			// uncommittedSnapshot.
			return AfATabelleAItem.Fetch(base.Adapter, index1, index2, index3, index4, index5, index6, uncommittedSnapshot);
		}

		/// <summary>
        /// Deletes the item with the specified key.
        /// </summary>
        /// <param name="index1">Column[Index1].</param>
		/// <param name="index2">Column[Index2].</param>
		/// <param name="index3">Column[Index3].</param>
		/// <param name="index4">Column[Index4].</param>
		/// <param name="index5">Column[Index5].</param>
		/// <param name="index6">Column[Index6].</param>
        /// <returns>
        /// True if the row was successfully deleted; otherwise False.
        /// </returns>
		public bool Delete(short index1, short index2, short index3, short index4, short index5, short index6)
		{
			// The result comes straight from AfATabelleAItem.Delete and is false when no row was
			// deleted.
			return AfATabelleAItem.Delete(base.Adapter, index1, index2, index3, index4, index5, index6);
		}

		/// <summary>
		/// Gets a set of items.
		/// </summary>
		/// <returns>An initialized entity set filled with items.</returns>
		public AfATabelleASet GetList()
		{
			// Reads the whole table without a filter, with uncommittedSnapshot false.
			return AfATabelleASet.Fetch(base.Adapter, false);
		}

		/// <summary>
		/// Gets a set of items.
		/// </summary>
        /// <param name="uncommittedSnapshot">Determines whether uncomitted 
        /// updates should be used before reading another value.</param>
		/// <returns>An initialized entity set filled with items.</returns>
		public AfATabelleASet GetList(bool uncommittedSnapshot)
		{
			// Reads the whole table; only the snapshot behaviour is chosen by the caller.
			return AfATabelleASet.Fetch(base.Adapter, uncommittedSnapshot);
		}
	}
}
