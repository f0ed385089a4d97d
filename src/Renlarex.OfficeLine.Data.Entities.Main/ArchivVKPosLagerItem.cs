namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;

    #region ArchivVKPosLagerItem

    /// <summary>An <see cref="IEntityItem"/> object for the 'ArchivVKPosLager' entity.</summary>
    [Serializable]
    public class ArchivVKPosLagerItem : EntityItem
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

        /// <summary>The constant value that specifies the property name for the 'Mandant' field.</summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>The constant value that specifies the property name for the 'LagerbuchungID' field.</summary>
        public const string LagerbuchungIDFieldID = "LagerbuchungID";

        /// <summary>The constant value that specifies the property name for the 'MengeBasis' field.</summary>
        public const string MengeBasisFieldID = "MengeBasis";

        /// <summary>The constant value that specifies the property name for the 'Menge' field.</summary>
        public const string MengeFieldID = "Menge";

        /// <summary>The constant value that specifies the property name for the 'KZBestandBuchen' field.</summary>
        public const string KZBestandBuchenFieldID = "KZBestandBuchen";

        /// <summary>The constant value that specifies the property name for the 'MengeLPGebucht' field.</summary>
        public const string MengeLPGebuchtFieldID = "MengeLPGebucht";

        /// <summary>The constant value that specifies the property name for the 'Timestamp' field.</summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion

        #region Constructors

        /// <summary>Creates a new <see cref="ArchivVKPosLagerItem"/> instance.</summary>
        public ArchivVKPosLagerItem()
        {
        }

        /// <summary>Creates a new <see cref="ArchivVKPosLagerItem"/> instance.</summary>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the initial value for the <see cref="AenderungsNr"/> <see cref="Property"/>.</param>
        /// <param name="belPosID">An <see cref="int"/> value that specifies the initial value for the <see cref="BelPosID"/> <see cref="Property"/>.</param>
        /// <param name="belPosStID">An <see cref="int"/> value that specifies the initial value for the <see cref="BelPosStID"/> <see cref="Property"/>.</param>
        /// <param name="platzID">An <see cref="int"/> value that specifies the initial value for the <see cref="PlatzID"/> <see cref="Property"/>.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the initial value for the <see cref="Mandant"/> <see cref="Property"/>.</param>
        public ArchivVKPosLagerItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, short mandant)
        {
            // The five values set here are the same five that Fetch, Delete and FindItem match on,
            // so an item built this way carries a complete key and nothing else.
            AenderungsNr = aenderungsNr;
            BelPosID = belPosID;
            BelPosStID = belPosStID;
            PlatzID = platzID;
            Mandant = mandant;
        }

        /// <summary>Creates a new <see cref="ArchivVKPosLagerItem"/> instance.</summary>
        /// <param name="source">An <see cref="ArchivVKPosLagerItem"/> object to copy the data from.</param>
        public ArchivVKPosLagerItem(ArchivVKPosLagerItem source)
        {
            // Copies the data of another item through the base Clone; which state comes along with
            // it is up to that base method, not this class.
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

        /// <summary>Gets or sets the 'Mandant' <see cref="Property"/> value.</summary>
        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>Gets or sets the 'LagerbuchungID' <see cref="Property"/> value.</summary>
        public int? LagerbuchungID
        {
            // Null from the nullable getter is a value of its own, apart from zero; read
            // LagerbuchungIDValue only where a plain number is needed.
            get { return GetNullableInt32(LagerbuchungIDFieldID); }
            set { this[LagerbuchungIDFieldID] = value; }
        }

        /// <summary>Gets the 'LagerbuchungID' <see cref="Property"/> value.</summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public int LagerbuchungIDValue
        {
            // Non-nullable view of the same field, hidden from binding and property grids so that
            // bound forms use the nullable property instead.
            get { return GetInt32(LagerbuchungIDFieldID); }
        }

        /// <summary>Gets or sets the 'MengeBasis' <see cref="Property"/> value.</summary>
        public decimal? MengeBasis
        {
            get { return GetNullableDecimal(MengeBasisFieldID); }
            set { this[MengeBasisFieldID] = value; }
        }

        /// <summary>Gets the 'MengeBasis' <see cref="Property"/> value.</summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public decimal MengeBasisValue
        {
            // Reads the same field as MengeBasis through GetDecimal, so a null value is not
            // reported as null here.
            get { return GetDecimal(MengeBasisFieldID); }
        }

        /// <summary>Gets or sets the 'Menge' <see cref="Property"/> value.</summary>
        public decimal? Menge
        {
            get { return GetNullableDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value; }
        }

        /// <summary>Gets the 'Menge' <see cref="Property"/> value.</summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public decimal MengeValue
        {
            // Reads the same field as Menge through GetDecimal; use Menge where a null value must
            // stay apart from zero.
            get { return GetDecimal(MengeFieldID); }
        }

        /// <summary>Gets or sets the 'KZBestandBuchen' <see cref="Property"/> value.</summary>
        public bool KZBestandBuchen
        {
            // The flag is kept as a short. Convert.ToBoolean turns any non-zero value into true,
            // so -1, 1 or any other non-zero value all read as true.
            get { return Convert.ToBoolean(GetInt16(KZBestandBuchenFieldID)); }
            // Writes -1 for true and 0 for false, so a value read back through the getter
            // round-trips; code that reads the raw field must treat -1 as set.
            set { this[KZBestandBuchenFieldID] = (value ? (short) -1 : (short) 0); }
        }

        /// <summary>Gets or sets the 'MengeLPGebucht' <see cref="Property"/> value.</summary>
        public decimal? MengeLPGebucht
        {
            get { return GetNullableDecimal(MengeLPGebuchtFieldID); }
            set { this[MengeLPGebuchtFieldID] = value; }
        }

        /// <summary>Gets the 'MengeLPGebucht' <see cref="Property"/> value.</summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public decimal MengeLPGebuchtValue
        {
            // Reads the same field as MengeLPGebucht through GetDecimal instead of the nullable
            // getter.
            get { return GetDecimal(MengeLPGebuchtFieldID); }
        }

        /// <summary>Gets or sets the 'Timestamp' <see cref="Property"/> value.</summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            // Hidden from binding and property grids; the array is handed on as it comes from the
            // base getter, so changing its bytes in place also touches what the item holds.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        #endregion

        #region EntityItem Members

        /// <summary>Gets the <see cref="Type"/> of the <see cref="Entity"/> this <see cref="IEntityItem"/> is based on.</summary>
        /// <value>A <see cref="Type"/> object that specifies the 'Type.EntityType' value for this instance.</value>
        public override System.Type EntityType
        {
            // Reports the item type itself, the same type the matching set returns from its own
            // EntityType.
            get { return typeof(ArchivVKPosLagerItem); }
        }

        #endregion

        #region Public Static Methods

        /// <summary>Creates a new <see cref="ArchivVKPosLagerItem"/> instance.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the initial value for the <see cref="AenderungsNr"/> <see cref="Property"/>.</param>
        /// <param name="belPosID">An <see cref="int"/> value that specifies the initial value for the <see cref="BelPosID"/> <see cref="Property"/>.</param>
        /// <param name="belPosStID">An <see cref="int"/> value that specifies the initial value for the <see cref="BelPosStID"/> <see cref="Property"/>.</param>
        /// <param name="platzID">An <see cref="int"/> value that specifies the initial value for the <see cref="PlatzID"/> <see cref="Property"/>.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the initial value for the <see cref="Mandant"/> <see cref="Property"/>.</param>
        /// <returns>The newly created <see cref="ArchivVKPosLagerItem"/> instance.</returns>
        public static ArchivVKPosLagerItem Create(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, short mandant)
        {
            // The item is built first and the adapter set afterwards, so the key values are
            // already set once the item is bound to an adapter.
            ArchivVKPosLagerItem result = new ArchivVKPosLagerItem(aenderungsNr, belPosID, belPosStID, platzID, mandant);
            // Later database operations on this item go through the adapter set here.
            result.Adapter = adapter;
            return result;
        }

        /// <summary>Fetches the <see cref="ArchivVKPosLagerItem"/> instance with the specified primary key.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
        /// <param name="belPosID">An <see cref="int"/> value that specifies the 'BelPosID' field key value.</param>
        /// <param name="belPosStID">An <see cref="int"/> value that specifies the 'BelPosStID' field key value.</param>
        /// <param name="platzID">An <see cref="int"/> value that specifies the 'PlatzID' field key value.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
        /// <returns>The <see cref="ArchivVKPosLagerItem"/> instance corresponding to the specified primary key.</returns>
        public static ArchivVKPosLagerItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, short mandant)
        {
            // Passing false means the default read does not ask for an uncommitted snapshot.
            return Fetch(adapter, aenderungsNr, belPosID, belPosStID, platzID, mandant, false);
        }

        /// <summary>Fetches the <see cref="ArchivVKPosLagerItem"/> instance with the specified primary key.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
        /// <param name="belPosID">An <see cref="int"/> value that specifies the 'BelPosID' field key value.</param>
        /// <param name="belPosStID">An <see cref="int"/> value that specifies the 'BelPosStID' field key value.</param>
        /// <param name="platzID">An <see cref="int"/> value that specifies the 'PlatzID' field key value.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
        /// <param name="uncommittedSnapshot">A <see cref="bool"/> that specifies whether to read all rows in their latest state, regardless of outstanding changes.</param>
        /// <returns>The <see cref="ArchivVKPosLagerItem"/> instance corresponding to the specified primary key.</returns>
        public static ArchivVKPosLagerItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, short mandant, bool uncommittedSnapshot)
        {
            // Each key field is added as its own clause parameter under the field name constant,
            // so the constants must keep matching the column names.
            QueryParameterList parameters = new QueryParameterList();
            // Set before the clauses are added; only this flag decides whether the snapshot read
            // is used.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
            parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
            parameters.AddClauseParameter(BelPosStIDFieldID, belPosStID);
            parameters.AddClauseParameter(PlatzIDFieldID, platzID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>Fetches the single <see cref="ArchivVKPosLagerItem"/> instance that matches the specified <see cref="QueryParameterList"/>.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="parameters">A <see cref="QueryParameterList"/> that specifies the predicate for the query operation.</param>
        /// <returns>An <see cref="ArchivVKPosLagerItem"/> instance that corresponds to the specified <see cref="QueryParameterList"/>.</returns>
        public static ArchivVKPosLagerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // What comes back when no row or several rows match is decided by the adapter's Fetch,
            // not by this class.
            return adapter.Fetch<ArchivVKPosLagerItem>(parameters);
        }

        /// <summary>Deletes the <see cref="ArchivVKPosLagerItem"/> instance with the specified primary key.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
        /// <param name="belPosID">An <see cref="int"/> value that specifies the 'BelPosID' field key value.</param>
        /// <param name="belPosStID">An <see cref="int"/> value that specifies the 'BelPosStID' field key value.</param>
        /// <param name="platzID">An <see cref="int"/> value that specifies the 'PlatzID' field key value.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
        /// <returns>A <see cref="bool"/> value indicating whether the deletion was successful.</returns>
        public static bool Delete(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, short mandant)
        {
            // A new item holding only the five key values is enough to name the row; no other
            // fields are loaded first.
            ArchivVKPosLagerItem entityItem = new ArchivVKPosLagerItem(aenderungsNr, belPosID, belPosStID, platzID, mandant);
            // Returns only whether the delete succeeded; the detail of a failed TryDelete result
            // is dropped here.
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
