namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;

    #region ArchivVKPosSerienNrItem

    /// <summary>An <see cref="IEntityItem"/> object for the 'ArchivVKPosSerienNr' entity.</summary>
    [Serializable]
    public class ArchivVKPosSerienNrItem : EntityItem
    {
        #region Public Constant Fields

        /// <summary>The constant value that specifies the property name for the 'AenderungsNr' field.</summary>
        public const string AenderungsNrFieldID = "AenderungsNr";

        /// <summary>The constant value that specifies the property name for the 'BelPosID' field.</summary>
        public const string BelPosIDFieldID = "BelPosID";

        /// <summary>The constant value that specifies the property name for the 'BelPosStID' field.</summary>
        public const string BelPosStIDFieldID = "BelPosStID";

        /// <summary>The constant value that specifies the property name for the 'PlatzID' field.</summary>
        public const string PlatzIDFieldID = "PlatzID";

        /// <summary>The constant value that specifies the property name for the 'Seriennummer' field.</summary>
        public const string SeriennummerFieldID = "Seriennummer";

        /// <summary>The constant value that specifies the property name for the 'Mandant' field.</summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>The constant value that specifies the property name for the 'KZBestandBuchen' field.</summary>
        public const string KZBestandBuchenFieldID = "KZBestandBuchen";

        /// <summary>The constant value that specifies the property name for the 'Timestamp' field.</summary>
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region Constructors

        /// <summary>Creates a new <see cref="ArchivVKPosSerienNrItem"/> instance.</summary>
        public ArchivVKPosSerienNrItem()
        {
        }

        /// <summary>Creates a new <see cref="ArchivVKPosSerienNrItem"/> instance.</summary>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the initial value for the <see cref="AenderungsNr"/> <see cref="Property"/>.</param>
        /// <param name="belPosID">An <see cref="int"/> value that specifies the initial value for the <see cref="BelPosID"/> <see cref="Property"/>.</param>
        /// <param name="belPosStID">An <see cref="int"/> value that specifies the initial value for the <see cref="BelPosStID"/> <see cref="Property"/>.</param>
        /// <param name="platzID">An <see cref="int"/> value that specifies the initial value for the <see cref="PlatzID"/> <see cref="Property"/>.</param>
        /// <param name="seriennummer">A <see cref="string"/> value that specifies the initial value for the <see cref="Seriennummer"/> <see cref="Property"/>.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the initial value for the <see cref="Mandant"/> <see cref="Property"/>.</param>
        public ArchivVKPosSerienNrItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, string seriennummer, short mandant)
        {
            // All six values, Seriennummer included, form the key used by Fetch, Delete and
            // FindItem.
            AenderungsNr = aenderungsNr;
            BelPosID = belPosID;
            BelPosStID = belPosStID;
            PlatzID = platzID;
            // A string key; a null serial number is stored as it is and goes into the key as
            // given.
            Seriennummer = seriennummer;
            Mandant = mandant;
        }

        /// <summary>Creates a new <see cref="ArchivVKPosSerienNrItem"/> instance.</summary>
        /// <param name="source">An <see cref="ArchivVKPosSerienNrItem"/> object to copy the data from.</param>
        public ArchivVKPosSerienNrItem(ArchivVKPosSerienNrItem source)
        {
            // Copies the data of another item through the base Clone.
            Clone(source);
        }
        #endregion

        #region Public Properties

        /// <summary>Gets or sets the 'AenderungsNr' <see cref="Property"/> value.</summary>
        public int AenderungsNr
        {
            get { return GetInt32(AenderungsNrFieldID); }
            set { this[AenderungsNrFieldID] = value; }
        }

        /// <summary>Gets or sets the 'BelPosID' <see cref="Property"/> value.</summary>
        public int BelPosID
        {
            get { return GetInt32(BelPosIDFieldID); }
            set { this[BelPosIDFieldID] = value; }
        }

        /// <summary>Gets or sets the 'BelPosStID' <see cref="Property"/> value.</summary>
        public int BelPosStID
        {
            get { return GetInt32(BelPosStIDFieldID); }
            set { this[BelPosStIDFieldID] = value; }
        }

        /// <summary>Gets or sets the 'PlatzID' <see cref="Property"/> value.</summary>
        public int PlatzID
        {
            get { return GetInt32(PlatzIDFieldID); }
            set { this[PlatzIDFieldID] = value; }
        }

        /// <summary>Gets or sets the 'Seriennummer' <see cref="Property"/> value.</summary>
        public string Seriennummer
        {
            // A string field; an empty string and null are distinct values for this key.
            get { return GetString(SeriennummerFieldID); }
            set { this[SeriennummerFieldID] = value; }
        }

        /// <summary>Gets or sets the 'Mandant' <see cref="Property"/> value.</summary>
        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>Gets or sets the 'KZBestandBuchen' <see cref="Property"/> value.</summary>
        public bool KZBestandBuchen
        {
            // Any non-zero short reads as true; 0 is the only false value.
            get { return Convert.ToBoolean(GetInt16(KZBestandBuchenFieldID)); }
            // True is stored as -1 and false as 0, the same encoding as in the stock posting item.
            set { this[KZBestandBuchenFieldID] = (value ? (short) -1 : (short) 0); }
        }

        /// <summary>Gets or sets the 'Timestamp' <see cref="Property"/> value.</summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            // Hidden from binding and property grids; the array is passed through as the base
            // getter returns it.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        #endregion

        #region EntityItem Members

        /// <summary>Gets the <see cref="Type"/> of the <see cref="Entity"/> this <see cref="IEntityItem"/> is based on.</summary>
        /// <value>A <see cref="Type"/> object that specifies the 'Type.EntityType' value for this instance.</value>
        public override System.Type EntityType
        {
            // Must name the item type, the same type the set reports.
            get { return typeof(ArchivVKPosSerienNrItem); }
        }

        #endregion

        #region Public Static Methods

        /// <summary>Creates a new <see cref="ArchivVKPosSerienNrItem"/> instance.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the initial value for the <see cref="AenderungsNr"/> <see cref="Property"/>.</param>
        /// <param name="belPosID">An <see cref="int"/> value that specifies the initial value for the <see cref="BelPosID"/> <see cref="Property"/>.</param>
        /// <param name="belPosStID">An <see cref="int"/> value that specifies the initial value for the <see cref="BelPosStID"/> <see cref="Property"/>.</param>
        /// <param name="platzID">An <see cref="int"/> value that specifies the initial value for the <see cref="PlatzID"/> <see cref="Property"/>.</param>
        /// <param name="seriennummer">A <see cref="string"/> value that specifies the initial value for the <see cref="Seriennummer"/> <see cref="Property"/>.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the initial value for the <see cref="Mandant"/> <see cref="Property"/>.</param>
        /// <returns>The newly created <see cref="ArchivVKPosSerienNrItem"/> instance.</returns>
        public static ArchivVKPosSerienNrItem Create(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, string seriennummer, short mandant)
        {
            // The item is built with its full six-part key before the adapter is set.
            ArchivVKPosSerienNrItem result = new ArchivVKPosSerienNrItem(aenderungsNr, belPosID, belPosStID, platzID, seriennummer, mandant);
            // Later database operations on this item use the adapter set here.
            result.Adapter = adapter;
            return result;
        }

        /// <summary>Fetches the <see cref="ArchivVKPosSerienNrItem"/> instance with the specified primary key.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
        /// <param name="belPosID">An <see cref="int"/> value that specifies the 'BelPosID' field key value.</param>
        /// <param name="belPosStID">An <see cref="int"/> value that specifies the 'BelPosStID' field key value.</param>
        /// <param name="platzID">An <see cref="int"/> value that specifies the 'PlatzID' field key value.</param>
        /// <param name="seriennummer">A <see cref="string"/> value that specifies the 'Seriennummer' field key value.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
        /// <returns>The <see cref="ArchivVKPosSerienNrItem"/> instance corresponding to the specified primary key.</returns>
        public static ArchivVKPosSerienNrItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, string seriennummer, short mandant)
        {
            // The default read does not ask for an uncommitted snapshot.
            return Fetch(adapter, aenderungsNr, belPosID, belPosStID, platzID, seriennummer, mandant, false);
        }

        /// <summary>Fetches the <see cref="ArchivVKPosSerienNrItem"/> instance with the specified primary key.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
        /// <param name="belPosID">An <see cref="int"/> value that specifies the 'BelPosID' field key value.</param>
        /// <param name="belPosStID">An <see cref="int"/> value that specifies the 'BelPosStID' field key value.</param>
        /// <param name="platzID">An <see cref="int"/> value that specifies the 'PlatzID' field key value.</param>
        /// <param name="seriennummer">A <see cref="string"/> value that specifies the 'Seriennummer' field key value.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
        /// <param name="uncommittedSnapshot">A <see cref="bool"/> that specifies whether to read all rows in their latest state, regardless of outstanding changes.</param>
        /// <returns>The <see cref="ArchivVKPosSerienNrItem"/> instance corresponding to the specified primary key.</returns>
        public static ArchivVKPosSerienNrItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, string seriennummer, short mandant, bool uncommittedSnapshot)
        {
            // Six clause parameters, one per key field; the serial number string is added as
            // given, null included.
            QueryParameterList parameters = new QueryParameterList();
            // Set before the clauses are added, so the flag applies to this query.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
            parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
            parameters.AddClauseParameter(BelPosStIDFieldID, belPosStID);
            parameters.AddClauseParameter(PlatzIDFieldID, platzID);
            parameters.AddClauseParameter(SeriennummerFieldID, seriennummer);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>Fetches the single <see cref="ArchivVKPosSerienNrItem"/> instance that matches the specified <see cref="QueryParameterList"/>.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="parameters">A <see cref="QueryParameterList"/> that specifies the predicate for the query operation.</param>
        /// <returns>An <see cref="ArchivVKPosSerienNrItem"/> instance that corresponds to the specified <see cref="QueryParameterList"/>.</returns>
        public static ArchivVKPosSerienNrItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Behaviour for no or several matches comes from the adapter's Fetch.
            return adapter.Fetch<ArchivVKPosSerienNrItem>(parameters);
        }

        /// <summary>Deletes the <see cref="ArchivVKPosSerienNrItem"/> instance with the specified primary key.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
        /// <param name="belPosID">An <see cref="int"/> value that specifies the 'BelPosID' field key value.</param>
        /// <param name="belPosStID">An <see cref="int"/> value that specifies the 'BelPosStID' field key value.</param>
        /// <param name="platzID">An <see cref="int"/> value that specifies the 'PlatzID' field key value.</param>
        /// <param name="seriennummer">A <see cref="string"/> value that specifies the 'Seriennummer' field key value.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
        /// <returns>A <see cref="bool"/> value indicating whether the deletion was successful.</returns>
        public static bool Delete(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, string seriennummer, short mandant)
        {
            // A new item with only the six key values names the row to delete.
            ArchivVKPosSerienNrItem entityItem = new ArchivVKPosSerienNrItem(aenderungsNr, belPosID, belPosStID, platzID, seriennummer, mandant);
            // Only the success flag of TryDelete is passed on.
            return adapter.TryDelete(entityItem).IsSucceeded;
        }
        #endregion

        #region Protected Methods

        /// <summary>Updates the constrained field data for the specified child <see cref="IEntityItem"/> instance.</summary>
        /// <param name="childEntity">An <see cref="IEntityItem"/> for which to update the constrained data.</param>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion

    }
    #endregion
}
