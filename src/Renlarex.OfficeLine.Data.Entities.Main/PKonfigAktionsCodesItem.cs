namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>
    /// Per-user action code row keyed by Aktion and UserName together.
    /// </summary>
    [Serializable]
    public class PKonfigAktionsCodesItem : EntityItem
    {
        /// <summary>
        /// Field IDs double as query tokens and indexer keys; both Aktion and UserName form the
        /// key.
        /// </summary>
        public const string AktionFieldID = "Aktion";
        public const string UserNameFieldID = "UserName";
		public const string PKonfigAnwendungFieldID = "PKonfigAnwendung";
		public const string PKonfigModulFieldID = "PKonfigModul";
		public const string PKonfigBausteinFieldID = "PKonfigBaustein";
        public const string DebugFieldID = "Debug";
		public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Constructor
        /// </summary>
        public PKonfigAktionsCodesItem()
        {
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="aktion">Aktion</param>
        /// <param name="userName">UserName</param>
        public PKonfigAktionsCodesItem(short aktion, string userName)
        {
            this.Aktion = aktion;
            // Both key parts are set so Delete and Create can identify the row.
            this.UserName = userName;
        }

        /// <summary>
        /// Copy Constructor
        /// </summary>
        /// <param name="source">Source object to clone</param>
        public PKonfigAktionsCodesItem(PKonfigAktionsCodesItem source)
        {
            this.Clone(source);
        }
		
		public short Aktion
		{
			get
			{
				return this.GetInt16(AktionFieldID);
			}
			set
			{
				this[AktionFieldID] = value;
			}
		}
		public string UserName
		{
			get
			{
				// Part of the key, so read with the non-nullable getter.
				return this.GetString(UserNameFieldID);
			}
			set
			{
				this[UserNameFieldID] = value;
			}
		}
		public string PKonfigAnwendung
		{
			get
			{
				// May be null; PKonfigAnwendungValue gives the non-nullable read of the same
				// column.
				return this.GetNullableString(PKonfigAnwendungFieldID);
			}
			set
			{
				this[PKonfigAnwendungFieldID] = value;
			}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string PKonfigAnwendungValue
		{
			get
			{
				return this.GetString(PKonfigAnwendungFieldID);
			}
		}
		public string PKonfigModul
		{
			get
			{
				// May be null; PKonfigModulValue gives the non-nullable read of the same column.
				return this.GetNullableString(PKonfigModulFieldID);
			}
			set
			{
				this[PKonfigModulFieldID] = value;
			}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string PKonfigModulValue
		{
			get
			{
				return this.GetString(PKonfigModulFieldID);
			}
		}
		public string PKonfigBaustein
		{
			get
			{
				// May be null; PKonfigBausteinValue gives the non-nullable read of the same
				// column.
				return this.GetNullableString(PKonfigBausteinFieldID);
			}
			set
			{
				this[PKonfigBausteinFieldID] = value;
			}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string PKonfigBausteinValue
		{
			get
			{
				return this.GetString(PKonfigBausteinFieldID);
			}
		}
		public bool Debug
		{
			get
			{
				// Stored as a short; any non-zero value reads as true, so both -1 and 1 mean on.
				return Convert.ToBoolean(this.GetInt16(DebugFieldID));
			}
			set
			{
				if (value)
				{
					// True is written as -1, not 1; readers of the raw column must treat any
					// non-zero as true.
					this[DebugFieldID] = (short)-1;
				}
				else
				{
					this[DebugFieldID] = (short)0;
				}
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
                return typeof(PKonfigAktionsCodesItem);
            }
        }

        /// <summary>
        /// Create a new instance of the entity to insert new data
        /// </summary>
		/// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <param name="aktion"></param>
		/// <param name="userName"></param>
		/// <returns>PKonfigAktionsCodesItem</returns>
		public static PKonfigAktionsCodesItem Create(IEntityAdapter adapter, short aktion, string userName)
		{
			// The item gets the adapter so it can be inserted later; nothing is written here.
			return new PKonfigAktionsCodesItem(aktion, userName) { Adapter = adapter };
		}

        /// <summary>
        /// Fetch a new entity via key
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <param name="aktion"></param>
		/// <param name="userName"></param>
        /// <returns>PKonfigAktionsCodesItem</returns>
		public static PKonfigAktionsCodesItem Fetch(IEntityAdapter adapter, short aktion, string userName)
		{
			return Fetch(adapter, aktion, userName, false);
		}

		/// <summary>
		/// Fetch a new entity via key
		/// </summary>
		/// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <param name="aktion"></param>
		/// <param name="userName"></param>
		/// <param name="uncommittedSnapshot">If parent items should be fetched by using an uncommited snapshot</param>
		/// <returns>PKonfigAktionsCodesItem</returns>
		public static PKonfigAktionsCodesItem Fetch(IEntityAdapter adapter, short aktion, string userName, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			qpl.AddClauseParameter(PKonfigAktionsCodesItem.AktionFieldID, aktion);
			// Both key parts are required to match a single row.
			qpl.AddClauseParameter(PKonfigAktionsCodesItem.UserNameFieldID, userName);
			return Fetch(adapter, qpl);
		}

        /// <summary>
        /// Fetch a new entity via query parameters
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
        /// <param name="parameters">Query parameters to select the data. It's mandatory that the parameters fit exactly the Primary Key of this entity. Also you have to use the FieldIDs as Tokens</param>
        /// <returns>PKonfigAktionsCodesItem</returns>
        public static PKonfigAktionsCodesItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<PKonfigAktionsCodesItem>(parameters);
        }

        /// <summary>
        /// Delete the row of PKonfigAktionsCodesItem via key
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
        /// <param name="aktion">Aktion</param>
        /// <param name="userName">UserName</param>
        /// <returns>true, if deletion was successful; false otherwise</returns>
        public static bool Delete(IEntityAdapter adapter, short aktion, string userName)
        {
            // A throwaway item carrying only the two key fields identifies the row.
            PKonfigAktionsCodesItem entity = new PKonfigAktionsCodesItem(aktion, userName);
            // Returns false instead of throwing when the delete does not succeed.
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
