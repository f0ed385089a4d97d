namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>
    /// One configured action row keyed by Aktion alone.
    /// </summary>
    [Serializable]
    public class PKonfigAktionenItem : EntityItem
    {
        /// <summary>
        /// Field IDs double as query tokens and indexer keys, so they must match the column names
        /// exactly.
        /// </summary>
        public const string AktionFieldID = "Aktion";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Constructor
        /// </summary>
        public PKonfigAktionenItem()
        {
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="aktion">Aktion</param>
        public PKonfigAktionenItem(short aktion)
        {
            // Only the key is set, which is enough for the key-based Delete below.
            this.Aktion = aktion;
        }

        /// <summary>
        /// Copy Constructor
        /// </summary>
        /// <param name="source">Source object to clone</param>
        public PKonfigAktionenItem(PKonfigAktionenItem source)
        {
            this.Clone(source);
        }
		
		public short Aktion
		{
			get
			{
				// Aktion is the key and is read as a non-nullable short.
				return this.GetInt16(AktionFieldID);
			}
			set
			{
				this[AktionFieldID] = value;
			}
		}
		public string Bezeichnung
		{
			get
			{
				// Bezeichnung may be null in the row; this getter passes that through.
				return this.GetNullableString(BezeichnungFieldID);
			}
			set
			{
				this[BezeichnungFieldID] = value;
			}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BezeichnungValue
		{
			get
			{
				// Non-nullable read of the same column, hidden from binding and property grids.
				return this.GetString(BezeichnungFieldID);
			}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// Row version bytes, hidden from binding; keep the value when updating so the
				// adapter can compare it.
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

        /// <summary>
        /// Type of the entity item implementation
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(PKonfigAktionenItem);
            }
        }

        /// <summary>
        /// Create a new instance of the entity to insert new data
        /// </summary>
		/// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <param name="aktion"></param>
		/// <returns>PKonfigAktionenItem</returns>
		public static PKonfigAktionenItem Create(IEntityAdapter adapter, short aktion)
		{
			// The item gets the adapter so it can be inserted later; nothing is written here.
			return new PKonfigAktionenItem(aktion) { Adapter = adapter };
		}

        /// <summary>
        /// Fetch a new entity via key
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <param name="aktion"></param>
        /// <returns>PKonfigAktionenItem</returns>
		public static PKonfigAktionenItem Fetch(IEntityAdapter adapter, short aktion)
		{
			// Defaults to reading without an uncommitted snapshot.
			return Fetch(adapter, aktion, false);
		}

		/// <summary>
		/// Fetch a new entity via key
		/// </summary>
		/// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <param name="aktion"></param>
		/// <param name="uncommittedSnapshot">If parent items should be fetched by using an uncommited snapshot</param>
		/// <returns>PKonfigAktionenItem</returns>
		public static PKonfigAktionenItem Fetch(IEntityAdapter adapter, short aktion, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// The single key field; the result is one item per the general overload's contract.
			qpl.AddClauseParameter(PKonfigAktionenItem.AktionFieldID, aktion);
			return Fetch(adapter, qpl);
		}

        /// <summary>
        /// Fetch a new entity via query parameters
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
        /// <param name="parameters">Query parameters to select the data. It's mandatory that the parameters fit exactly the Primary Key of this entity. Also you have to use the FieldIDs as Tokens</param>
        /// <returns>PKonfigAktionenItem</returns>
        public static PKonfigAktionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<PKonfigAktionenItem>(parameters);
        }

        /// <summary>
        /// Delete the row of PKonfigAktionenItem via key
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
        /// <param name="aktion">Aktion</param>
        /// <returns>true, if deletion was successful; false otherwise</returns>
        public static bool Delete(IEntityAdapter adapter, short aktion)
        {
            // A throwaway item carrying only the key is enough to identify the row.
            PKonfigAktionenItem entity = new PKonfigAktionenItem(aktion);
            // Failure is reported as false rather than thrown, including when no row matches.
            return adapter.TryDelete(entity).IsSucceeded;
        }

        /// <summary>
        /// Has no children to update, so the override is empty.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
	}
}
