namespace Renlarex.OfficeLine.Data.Entities.Global.DataFactories
{
	/// <summary>
	/// Entity factory for table [ELBELORAfATabelle].
	/// </summary>
	public class AfATabelleFactory : EntityFactory<AfATabelleItem, AfATabelleSet>
	{
		/// <summary>
		/// Instantiates an entity factory with the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter to use.</param>
		public AfATabelleFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
        /// Creates a new item in the table [ELBELORAfATabelle].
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
        public AfATabelleItem Create(short index1, short index2, short index3, short index4, short index5, short index6)
		{
			// The six keys are passed in the order Index1 to Index6 and must match the key column
			// order of ELBELORAfATabelle.
			return AfATabelleItem.Create(base.Adapter, index1, index2, index3, index4, index5, index6);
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
		public AfATabelleItem GetItem(short index1, short index2, short index3, short index4, short index5, short index6)
        {
			// This overload always reads with uncommittedSnapshot false. What it returns when no
			// row matches is decided by AfATabelleItem.Fetch.
			return AfATabelleItem.Fetch(base.Adapter, index1, index2, index3, index4, index5, index6, false);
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
		public AfATabelleItem GetItem(short index1, short index2, short index3, short index4, short index5, short index6, bool uncommittedSnapshot)
		{
			// Same as the overload without the flag, except that the caller chooses
			// uncommittedSnapshot.
			return AfATabelleItem.Fetch(base.Adapter, index1, index2, index3, index4, index5, index6, uncommittedSnapshot);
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
			// The result comes straight from AfATabelleItem.Delete and is false when no row was
			// deleted.
			return AfATabelleItem.Delete(base.Adapter, index1, index2, index3, index4, index5, index6);
		}

		/// <summary>
		/// Gets a set of items.
		/// </summary>
		/// <returns>An initialized entity set filled with items.</returns>
		public AfATabelleSet GetList()
		{
			// Reads the whole table without a filter, with uncommittedSnapshot false.
			return AfATabelleSet.Fetch(base.Adapter, false);
		}

		/// <summary>
		/// Gets a set of items.
		/// </summary>
        /// <param name="uncommittedSnapshot">Determines whether uncomitted 
        /// updates should be used before reading another value.</param>
		/// <returns>An initialized entity set filled with items.</returns>
		public AfATabelleSet GetList(bool uncommittedSnapshot)
		{
			// Reads the whole table; only the snapshot behaviour is chosen by the caller.
			return AfATabelleSet.Fetch(base.Adapter, uncommittedSnapshot);
		}
	}
}
