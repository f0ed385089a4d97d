namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;

    #region ArchivVKSteuernItem

    /// <summary>An <see cref="IEntityItem"/> object for the 'ArchivVKSteuern' entity.</summary>
    [Serializable]
    public class ArchivVKSteuernItem : EntityItem
    {
        #region Public Constant Fields

        /// <summary>The constant value that specifies the property name for the 'AenderungsNr' field.</summary>
        public const string AenderungsNrFieldID = "AenderungsNr";

        /// <summary>The constant value that specifies the property name for the 'BelID' field.</summary>
        public const string BelIDFieldID = "BelID";

        /// <summary>The constant value that specifies the property name for the 'Mandant' field.</summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>The constant value that specifies the property name for the 'Steuercode' field.</summary>
        public const string SteuercodeFieldID = "Steuercode";

        /// <summary>The constant value that specifies the property name for the 'Steuerbasis' field.</summary>
        public const string SteuerbasisFieldID = "Steuerbasis";

        /// <summary>The constant value that specifies the property name for the 'Steuerbetrag' field.</summary>
        public const string SteuerbetragFieldID = "Steuerbetrag";

        /// <summary>The constant value that specifies the property name for the 'Timestamp' field.</summary>
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region Constructors

        /// <summary>Creates a new <see cref="ArchivVKSteuernItem"/> instance.</summary>
        public ArchivVKSteuernItem()
        {
        }

        /// <summary>Creates a new <see cref="ArchivVKSteuernItem"/> instance.</summary>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the initial value for the <see cref="AenderungsNr"/> <see cref="Property"/>.</param>
        /// <param name="belID">An <see cref="int"/> value that specifies the initial value for the <see cref="BelID"/> <see cref="Property"/>.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the initial value for the <see cref="Mandant"/> <see cref="Property"/>.</param>
        /// <param name="steuercode">A <see cref="short"/> value that specifies the initial value for the <see cref="Steuercode"/> <see cref="Property"/>.</param>
        public ArchivVKSteuernItem(int aenderungsNr, int belID, short mandant, short steuercode)
        {
            // Four-part key; note that Mandant comes before Steuercode, in this order, in every
            // method of this class.
            AenderungsNr = aenderungsNr;
            BelID = belID;
            Mandant = mandant;
            // Steuercode is part of the key, so each tax code gets its own row for the same
            // document and change number.
            Steuercode = steuercode;
        }

        /// <summary>Creates a new <see cref="ArchivVKSteuernItem"/> instance.</summary>
        /// <param name="source">An <see cref="ArchivVKSteuernItem"/> object to copy the data from.</param>
        public ArchivVKSteuernItem(ArchivVKSteuernItem source)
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

        /// <summary>Gets or sets the 'BelID' <see cref="Property"/> value.</summary>
        public int BelID
        {
            get { return GetInt32(BelIDFieldID); }
            set { this[BelIDFieldID] = value; }
        }

        /// <summary>Gets or sets the 'Mandant' <see cref="Property"/> value.</summary>
        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>Gets or sets the 'Steuercode' <see cref="Property"/> value.</summary>
        public short Steuercode
        {
            get { return GetInt16(SteuercodeFieldID); }
            set { this[SteuercodeFieldID] = value; }
        }

        /// <summary>Gets or sets the 'Steuerbasis' <see cref="Property"/> value.</summary>
        public decimal? Steuerbasis
        {
            // Null from the nullable getter is a value of its own, apart from zero; use
            // SteuerbasisValue only where a plain number is needed.
            get { return GetNullableDecimal(SteuerbasisFieldID); }
            set { this[SteuerbasisFieldID] = value; }
        }

        /// <summary>Gets the 'Steuerbasis' <see cref="Property"/> value.</summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public decimal SteuerbasisValue
        {
            // Reads the same field as Steuerbasis through GetDecimal, so a null value is not
            // reported as null here.
            get { return GetDecimal(SteuerbasisFieldID); }
        }

        /// <summary>Gets or sets the 'Steuerbetrag' <see cref="Property"/> value.</summary>
        public decimal? Steuerbetrag
        {
            // Null here is distinct from an amount of zero.
            get { return GetNullableDecimal(SteuerbetragFieldID); }
            set { this[SteuerbetragFieldID] = value; }
        }

        /// <summary>Gets the 'Steuerbetrag' <see cref="Property"/> value.</summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public decimal SteuerbetragValue
        {
            // Reads the same field as Steuerbetrag through GetDecimal instead of the nullable
            // getter.
            get { return GetDecimal(SteuerbetragFieldID); }
        }

        /// <summary>Gets or sets the 'Timestamp' <see cref="Property"/> value.</summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            // Hidden from binding and property grids; the array is passed through as it is.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        #endregion

        #region EntityItem Members

        /// <summary>Gets the <see cref="Type"/> of the <see cref="Entity"/> this <see cref="IEntityItem"/> is based on.</summary>
        /// <value>A <see cref="Type"/> object that specifies the 'Type.EntityType' value for this instance.</value>
        public override System.Type EntityType
        {
            // Must match the item type that the set reports.
            get { return typeof(ArchivVKSteuernItem); }
        }

        #endregion

        #region Public Static Methods

        /// <summary>Creates a new <see cref="ArchivVKSteuernItem"/> instance.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the initial value for the <see cref="AenderungsNr"/> <see cref="Property"/>.</param>
        /// <param name="belID">An <see cref="int"/> value that specifies the initial value for the <see cref="BelID"/> <see cref="Property"/>.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the initial value for the <see cref="Mandant"/> <see cref="Property"/>.</param>
        /// <param name="steuercode">A <see cref="short"/> value that specifies the initial value for the <see cref="Steuercode"/> <see cref="Property"/>.</param>
        /// <returns>The newly created <see cref="ArchivVKSteuernItem"/> instance.</returns>
        public static ArchivVKSteuernItem Create(IEntityAdapter adapter, int aenderungsNr, int belID, short mandant, short steuercode)
        {
            // Both trailing parameters are shorts, so swapping mandant and steuercode still
            // compiles; keep this order.
            ArchivVKSteuernItem result = new ArchivVKSteuernItem(aenderungsNr, belID, mandant, steuercode);
            // Later database operations on this item use this adapter.
            result.Adapter = adapter;
            return result;
        }

        /// <summary>Fetches the <see cref="ArchivVKSteuernItem"/> instance with the specified primary key.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
        /// <param name="belID">An <see cref="int"/> value that specifies the 'BelID' field key value.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
        /// <param name="steuercode">A <see cref="short"/> value that specifies the 'Steuercode' field key value.</param>
        /// <returns>The <see cref="ArchivVKSteuernItem"/> instance corresponding to the specified primary key.</returns>
        public static ArchivVKSteuernItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, short mandant, short steuercode)
        {
            // The default read does not ask for an uncommitted snapshot.
            return Fetch(adapter, aenderungsNr, belID, mandant, steuercode, false);
        }

        /// <summary>Fetches the <see cref="ArchivVKSteuernItem"/> instance with the specified primary key.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
        /// <param name="belID">An <see cref="int"/> value that specifies the 'BelID' field key value.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
        /// <param name="steuercode">A <see cref="short"/> value that specifies the 'Steuercode' field key value.</param>
        /// <param name="uncommittedSnapshot">A <see cref="bool"/> that specifies whether to read all rows in their latest state, regardless of outstanding changes.</param>
        /// <returns>The <see cref="ArchivVKSteuernItem"/> instance corresponding to the specified primary key.</returns>
        public static ArchivVKSteuernItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, short mandant, short steuercode, bool uncommittedSnapshot)
        {
            // One clause parameter per key field, named by the field name constants.
            QueryParameterList parameters = new QueryParameterList();
            // Set before the clauses are added, so the flag applies to this query.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
            parameters.AddClauseParameter(BelIDFieldID, belID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(SteuercodeFieldID, steuercode);
            return Fetch(adapter, parameters);
        }

        /// <summary>Fetches the single <see cref="ArchivVKSteuernItem"/> instance that matches the specified <see cref="QueryParameterList"/>.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="parameters">A <see cref="QueryParameterList"/> that specifies the predicate for the query operation.</param>
        /// <returns>An <see cref="ArchivVKSteuernItem"/> instance that corresponds to the specified <see cref="QueryParameterList"/>.</returns>
        public static ArchivVKSteuernItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Behaviour for no or several matches comes from the adapter's Fetch.
            return adapter.Fetch<ArchivVKSteuernItem>(parameters);
        }

        /// <summary>Deletes the <see cref="ArchivVKSteuernItem"/> instance with the specified primary key.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
        /// <param name="belID">An <see cref="int"/> value that specifies the 'BelID' field key value.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
        /// <param name="steuercode">A <see cref="short"/> value that specifies the 'Steuercode' field key value.</param>
        /// <returns>A <see cref="bool"/> value indicating whether the deletion was successful.</returns>
        public static bool Delete(IEntityAdapter adapter, int aenderungsNr, int belID, short mandant, short steuercode)
        {
            // A new item with only the key values names the row; mandant and steuercode must stay
            // in constructor order.
            ArchivVKSteuernItem entityItem = new ArchivVKSteuernItem(aenderungsNr, belID, mandant, steuercode);
            // Only the success flag of the delete result is returned.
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
