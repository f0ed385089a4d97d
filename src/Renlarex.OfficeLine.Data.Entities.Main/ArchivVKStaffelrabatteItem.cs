namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;

    #region ArchivVKStaffelrabatteItem

    /// <summary>An <see cref="IEntityItem"/> object for the 'ArchivVKStaffelrabatte' entity.</summary>
    [Serializable]
    public class ArchivVKStaffelrabatteItem : EntityItem
    {
        #region Public Constant Fields

        /// <summary>The constant value that specifies the property name for the 'AenderungsNr' field.</summary>
        public const string AenderungsNrFieldID = "AenderungsNr";

        /// <summary>The constant value that specifies the property name for the 'BelID' field.</summary>
        public const string BelIDFieldID = "BelID";

        /// <summary>The constant value that specifies the property name for the 'RabattID' field.</summary>
        public const string RabattIDFieldID = "RabattID";

        /// <summary>The constant value that specifies the property name for the 'Mandant' field.</summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>The constant value that specifies the property name for the 'Rabattwert' field.</summary>
        public const string RabattwertFieldID = "Rabattwert";

        /// <summary>The constant value that specifies the property name for the 'RabattProzent' field.</summary>
        public const string RabattProzentFieldID = "RabattProzent";

        /// <summary>The constant value that specifies the property name for the 'AbWert' field.</summary>
        public const string AbWertFieldID = "AbWert";

        /// <summary>The constant value that specifies the property name for the 'Sortierung' field.</summary>
        public const string SortierungFieldID = "Sortierung";

        /// <summary>The constant value that specifies the property name for the 'Rabattbasis' field.</summary>
        public const string RabattbasisFieldID = "Rabattbasis";

        /// <summary>The constant value that specifies the property name for the 'Timestamp' field.</summary>
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region Constructors

        /// <summary>Creates a new <see cref="ArchivVKStaffelrabatteItem"/> instance.</summary>
        public ArchivVKStaffelrabatteItem()
        {
        }

        /// <summary>Creates a new <see cref="ArchivVKStaffelrabatteItem"/> instance.</summary>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the initial value for the <see cref="AenderungsNr"/> <see cref="Property"/>.</param>
        /// <param name="belID">An <see cref="int"/> value that specifies the initial value for the <see cref="BelID"/> <see cref="Property"/>.</param>
        /// <param name="rabattID">An <see cref="int"/> value that specifies the initial value for the <see cref="RabattID"/> <see cref="Property"/>.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the initial value for the <see cref="Mandant"/> <see cref="Property"/>.</param>
        public ArchivVKStaffelrabatteItem(int aenderungsNr, int belID, int rabattID, short mandant)
        {
            // These four values form the key used by Fetch, Delete and FindItem.
            AenderungsNr = aenderungsNr;
            BelID = belID;
            RabattID = rabattID;
            Mandant = mandant;
        }

        /// <summary>Creates a new <see cref="ArchivVKStaffelrabatteItem"/> instance.</summary>
        /// <param name="source">An <see cref="ArchivVKStaffelrabatteItem"/> object to copy the data from.</param>
        public ArchivVKStaffelrabatteItem(ArchivVKStaffelrabatteItem source)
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

        /// <summary>Gets or sets the 'RabattID' <see cref="Property"/> value.</summary>
        public int RabattID
        {
            get { return GetInt32(RabattIDFieldID); }
            set { this[RabattIDFieldID] = value; }
        }

        /// <summary>Gets or sets the 'Mandant' <see cref="Property"/> value.</summary>
        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>Gets or sets the 'Rabattwert' <see cref="Property"/> value.</summary>
        public decimal? Rabattwert
        {
            // Null from the nullable getter is a value of its own, apart from zero; use
            // RabattwertValue only where a plain number is needed.
            get { return GetNullableDecimal(RabattwertFieldID); }
            set { this[RabattwertFieldID] = value; }
        }

        /// <summary>Gets the 'Rabattwert' <see cref="Property"/> value.</summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public decimal RabattwertValue
        {
            // Reads the same field as Rabattwert through GetDecimal instead of the nullable
            // getter.
            get { return GetDecimal(RabattwertFieldID); }
        }

        /// <summary>Gets or sets the 'RabattProzent' <see cref="Property"/> value.</summary>
        public decimal? RabattProzent
        {
            get { return GetNullableDecimal(RabattProzentFieldID); }
            set { this[RabattProzentFieldID] = value; }
        }

        /// <summary>Gets the 'RabattProzent' <see cref="Property"/> value.</summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public decimal RabattProzentValue
        {
            // Reads the same field as RabattProzent through GetDecimal, so a null value is not
            // reported as null here.
            get { return GetDecimal(RabattProzentFieldID); }
        }

        /// <summary>Gets or sets the 'AbWert' <see cref="Property"/> value.</summary>
        public decimal? AbWert
        {
            get { return GetNullableDecimal(AbWertFieldID); }
            set { this[AbWertFieldID] = value; }
        }

        /// <summary>Gets the 'AbWert' <see cref="Property"/> value.</summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public decimal AbWertValue
        {
            // Reads the same field as AbWert through GetDecimal; use AbWert where a null value
            // must stay apart from zero.
            get { return GetDecimal(AbWertFieldID); }
        }

        /// <summary>Gets or sets the 'Sortierung' <see cref="Property"/> value.</summary>
        public short? Sortierung
        {
            // Nullable short; a row with no sort order reads as null here.
            get { return GetNullableInt16(SortierungFieldID); }
            set { this[SortierungFieldID] = value; }
        }

        /// <summary>Gets the 'Sortierung' <see cref="Property"/> value.</summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public short SortierungValue
        {
            // Reads the same field through GetInt16 instead of the nullable getter.
            get { return GetInt16(SortierungFieldID); }
        }

        /// <summary>Gets or sets the 'Rabattbasis' <see cref="Property"/> value.</summary>
        public decimal? Rabattbasis
        {
            get { return GetNullableDecimal(RabattbasisFieldID); }
            set { this[RabattbasisFieldID] = value; }
        }

        /// <summary>Gets the 'Rabattbasis' <see cref="Property"/> value.</summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public decimal RabattbasisValue
        {
            // Reads the same field as Rabattbasis through GetDecimal.
            get { return GetDecimal(RabattbasisFieldID); }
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
            get { return typeof(ArchivVKStaffelrabatteItem); }
        }

        #endregion

        #region Public Static Methods

        /// <summary>Creates a new <see cref="ArchivVKStaffelrabatteItem"/> instance.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the initial value for the <see cref="AenderungsNr"/> <see cref="Property"/>.</param>
        /// <param name="belID">An <see cref="int"/> value that specifies the initial value for the <see cref="BelID"/> <see cref="Property"/>.</param>
        /// <param name="rabattID">An <see cref="int"/> value that specifies the initial value for the <see cref="RabattID"/> <see cref="Property"/>.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the initial value for the <see cref="Mandant"/> <see cref="Property"/>.</param>
        /// <returns>The newly created <see cref="ArchivVKStaffelrabatteItem"/> instance.</returns>
        public static ArchivVKStaffelrabatteItem Create(IEntityAdapter adapter, int aenderungsNr, int belID, int rabattID, short mandant)
        {
            // The item is built with its full four-part key before the adapter is set.
            ArchivVKStaffelrabatteItem result = new ArchivVKStaffelrabatteItem(aenderungsNr, belID, rabattID, mandant);
            // Later database operations on this item use this adapter.
            result.Adapter = adapter;
            return result;
        }

        /// <summary>Fetches the <see cref="ArchivVKStaffelrabatteItem"/> instance with the specified primary key.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
        /// <param name="belID">An <see cref="int"/> value that specifies the 'BelID' field key value.</param>
        /// <param name="rabattID">An <see cref="int"/> value that specifies the 'RabattID' field key value.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
        /// <returns>The <see cref="ArchivVKStaffelrabatteItem"/> instance corresponding to the specified primary key.</returns>
        public static ArchivVKStaffelrabatteItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, int rabattID, short mandant)
        {
            // The default read does not ask for an uncommitted snapshot.
            return Fetch(adapter, aenderungsNr, belID, rabattID, mandant, false);
        }

        /// <summary>Fetches the <see cref="ArchivVKStaffelrabatteItem"/> instance with the specified primary key.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
        /// <param name="belID">An <see cref="int"/> value that specifies the 'BelID' field key value.</param>
        /// <param name="rabattID">An <see cref="int"/> value that specifies the 'RabattID' field key value.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
        /// <param name="uncommittedSnapshot">A <see cref="bool"/> that specifies whether to read all rows in their latest state, regardless of outstanding changes.</param>
        /// <returns>The <see cref="ArchivVKStaffelrabatteItem"/> instance corresponding to the specified primary key.</returns>
        public static ArchivVKStaffelrabatteItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, int rabattID, short mandant, bool uncommittedSnapshot)
        {
            // One clause parameter per key field, named by the field name constants.
            QueryParameterList parameters = new QueryParameterList();
            // Set before the clauses are added, so the flag applies to this query.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
            parameters.AddClauseParameter(BelIDFieldID, belID);
            parameters.AddClauseParameter(RabattIDFieldID, rabattID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>Fetches the single <see cref="ArchivVKStaffelrabatteItem"/> instance that matches the specified <see cref="QueryParameterList"/>.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="parameters">A <see cref="QueryParameterList"/> that specifies the predicate for the query operation.</param>
        /// <returns>An <see cref="ArchivVKStaffelrabatteItem"/> instance that corresponds to the specified <see cref="QueryParameterList"/>.</returns>
        public static ArchivVKStaffelrabatteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Behaviour for no or several matches comes from the adapter's Fetch.
            return adapter.Fetch<ArchivVKStaffelrabatteItem>(parameters);
        }

        /// <summary>Deletes the <see cref="ArchivVKStaffelrabatteItem"/> instance with the specified primary key.</summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> object that must be used for all database operations concerning this item.</param>
        /// <param name="aenderungsNr">An <see cref="int"/> value that specifies the 'AenderungsNr' field key value.</param>
        /// <param name="belID">An <see cref="int"/> value that specifies the 'BelID' field key value.</param>
        /// <param name="rabattID">An <see cref="int"/> value that specifies the 'RabattID' field key value.</param>
        /// <param name="mandant">A <see cref="short"/> value that specifies the 'Mandant' field key value.</param>
        /// <returns>A <see cref="bool"/> value indicating whether the deletion was successful.</returns>
        public static bool Delete(IEntityAdapter adapter, int aenderungsNr, int belID, int rabattID, short mandant)
        {
            // A new item with only the four key values names the row to delete.
            ArchivVKStaffelrabatteItem entityItem = new ArchivVKStaffelrabatteItem(aenderungsNr, belID, rabattID, mandant);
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
