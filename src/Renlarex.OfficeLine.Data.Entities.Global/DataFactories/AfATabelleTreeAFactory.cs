namespace Renlarex.OfficeLine.Data.Entities.Global.DataFactories
{
	/// <summary>
	/// Entity factory for table [ELBELORAfATabelleTreeA].
	/// </summary>
	public class AfATabelleTreeAFactory : EntityFactory<AfATabelleTreeAItem, AfATabelleTreeASet>
	{
		/// <summary>
		/// Instantiates an entity factory with the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter to use.</param>
		public AfATabelleTreeAFactory(IEntityAdapter adapter)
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
        /// <param name="classValue">Column[Class].</param>
		/// <param name="index">Column[Index].</param>
        public AfATabelleTreeAItem Create(string classValue, int index)
		{
			// classValue fills the Class key column, which holds at most 20 characters. Its length
			// is not checked here.
			return AfATabelleTreeAItem.Create(base.Adapter, classValue, index);
		}

		/// <summary>
        /// Gets the item with the specified key.
        /// </summary>
        /// <param name="classValue">Column[Class].</param>
		/// <param name="index">Column[Index].</param>
        /// <returns>An initialized entity object with the specified keys.</returns>
		/// <remarks>
		/// The entity factory initializes the created item with the adapter.
		/// </remarks>
		public AfATabelleTreeAItem GetItem(string classValue, int index)
        {
			// This overload always reads with uncommittedSnapshot false. What it returns when no
			// row matches is decided by AfATabelleTreeAItem.Fetch.
			return AfATabelleTreeAItem.Fetch(base.Adapter, classValue, index, false);
		}

		/// <summary>
        /// Gets the item with the specified key.
        /// </summary>
        /// <param name="classValue">Column[Class].</param>
		/// <param name="index">Column[Index].</param>
        /// <param name="uncommittedSnapshot">Determines whether uncomitted 
        /// updates should be used before reading another value.</param>
        /// <returns>An initialized entity object with the specified keys.</returns>
		/// <remarks>
		/// The entity factory initializes the created item with the adapter.
		/// </remarks>
		public AfATabelleTreeAItem GetItem(string classValue, int index, bool uncommittedSnapshot)
		{
			// Same as the overload without the flag, except that the caller chooses
			// uncommittedSnapshot.
			return AfATabelleTreeAItem.Fetch(base.Adapter, classValue, index, uncommittedSnapshot);
		}

		/// <summary>
        /// Deletes the item with the specified key.
        /// </summary>
        /// <param name="classValue">Column[Class].</param>
		/// <param name="index">Column[Index].</param>
        /// <returns>
        /// True if the row was successfully deleted; otherwise False.
        /// </returns>
		public bool Delete(string classValue, int index)
		{
			// The result comes straight from AfATabelleTreeAItem.Delete and is false when no row
			// was deleted.
			return AfATabelleTreeAItem.Delete(base.Adapter, classValue, index);
		}

		/// <summary>
		/// Gets a set of items.
		/// </summary>
		/// <returns>An initialized entity set filled with items.</returns>
		public AfATabelleTreeASet GetList()
		{
			// Reads the whole table without a filter, with uncommittedSnapshot false.
			return AfATabelleTreeASet.Fetch(base.Adapter, false);
		}

		/// <summary>
		/// Gets a set of items.
		/// </summary>
        /// <param name="uncommittedSnapshot">Determines whether uncomitted 
        /// updates should be used before reading another value.</param>
		/// <returns>An initialized entity set filled with items.</returns>
		public AfATabelleTreeASet GetList(bool uncommittedSnapshot)
		{
			// Reads the whole table; only the snapshot behaviour is chosen by the caller.
			return AfATabelleTreeASet.Fetch(base.Adapter, uncommittedSnapshot);
		}
	}
}
