using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Represents a LagerplatzbuchungenChargenItem directly mapped to table "dbo.LagerplatzbuchungenChargen".
    /// Note: Empty strings are handled as DBNull values.
    /// </summary>
    [Serializable]
    public class LagerplatzbuchungenChargenItem : EntityItem
    {
        /// <summary>
        /// The key is BuchungsID, Mandant and Charge; quantities are held per batch within one bin
        /// booking and company.
        /// </summary>
        public const string BuchungsIDFieldID = "BuchungsID";
        public const string ChargeFieldID = "Charge";
        public const string MandantFieldID = "Mandant";
        public const string MengeFieldID = "Menge";
        public const string TimestampFieldID = "Timestamp";

        #region Constructors

        /// <summary>
        /// Creates a new empty LagerplatzbuchungenChargenItem.
        /// </summary>
        public LagerplatzbuchungenChargenItem()
        {
        }

        /// <summary>
        /// Creates a new LagerplatzbuchungenChargenItem for existing data.
        /// </summary>
        /// <param name="buchungsID">BuchungsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <param name="charge">Charge field.</param>
        public LagerplatzbuchungenChargenItem(int buchungsID, short mandant, string charge)
        {
            BuchungsID = buchungsID;
            Mandant = mandant;
            // Charge is part of the key; since empty strings are stored as DBNull, an empty batch
            // does not give a usable key.
            Charge = charge;
        }

        /// <summary>
        /// Copy constructor.
        /// </summary>
        /// <param name="source">The source.</param>
        public LagerplatzbuchungenChargenItem(LagerplatzbuchungenChargenItem source)
        {
            // The copy keeps the full key, so saving it as new clashes with the source row unless
            // the key is changed.
            Clone(source);
        }

        #endregion

        #region Properties

        /// <summary>
        /// Gets or sets field BuchungsID in LagerplatzbuchungenChargenItem.
        /// </summary>
        public int BuchungsID
        {
            get { return GetInt32(BuchungsIDFieldID); }
            set { this[BuchungsIDFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets field Charge in LagerplatzbuchungenChargenItem.
        /// </summary>
        public string Charge
        {
            get { return GetString(ChargeFieldID); }
            set { this[ChargeFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets field Mandant in LagerplatzbuchungenChargenItem.
        /// </summary>
        public Int16 Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets field Menge in LagerplatzbuchungenChargenItem.
        /// </summary>
        public decimal? Menge
        {
            // Menge may be null; MengeValue below reads the same field as a plain decimal, so a
            // null Menge cannot be told apart from a value through it.
            get { return GetNullableDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of field Menge in LagerplatzbuchungenChargenItem.
        /// </summary>
        [global::Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute]
        [global::System.ComponentModel.Browsable(false)]
        public decimal MengeValue
        {
            get { return GetDecimal(MengeFieldID); }
        }

        /// <summary>
        /// Gets or sets field Timestamp in LagerplatzbuchungenChargenItem.
        /// </summary>
        [global::Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute]
        [global::System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            // Row version value used by the adapter, hidden from binding.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        /// <summary>
        /// Gets the type of the entity item.
        /// </summary>
        /// <value>The type of the entity item.</value>
        public override Type EntityType
        {
            get { return typeof(LagerplatzbuchungenChargenItem); }
        }

        #endregion

        #region Operations

        /// <summary>
        /// Creates a new LagerplatzbuchungenChargenItem using the specified adapter.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="buchungsID">BuchungsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <param name="charge">Charge field.</param>
        /// <returns>New initialized LagerplatzbuchungenChargenItem.</returns>
        public static LagerplatzbuchungenChargenItem Create(IEntityAdapter adapter, int buchungsID, short mandant, string charge)
        {
            // Builds the item in memory only; nothing is written until the adapter stores it.
            return new LagerplatzbuchungenChargenItem(buchungsID, mandant, charge) { Adapter = adapter };
        }

        /// <summary>
        /// Performs a Fetch operation for this LagerplatzbuchungenChargenItem entity.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="buchungsID">BuchungsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <param name="charge">Charge field.</param>
        /// <returns>LagerplatzbuchungenChargenItem that matches the key.</returns>
        public static LagerplatzbuchungenChargenItem Fetch(IEntityAdapter adapter, int buchungsID, short mandant, string charge)
        {
            return Fetch(adapter, buchungsID, mandant, charge, false);
        }

        /// <summary>
        /// Performs a Fetch operation for this LagerplatzbuchungenChargenItem entity.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="buchungsID">BuchungsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <param name="charge">Charge field.</param>
        /// <param name="uncommittedSnapshot">if set to <c>true</c> queries the fetch using uncommitted data snapshot.</param>
        /// <returns>LagerplatzbuchungenChargenItem that matches the key.</returns>
        public static LagerplatzbuchungenChargenItem Fetch(IEntityAdapter adapter, int buchungsID, short mandant, string charge, bool uncommittedSnapshot)
        {
            Renlarex.OfficeLine.Data.QueryParameterList _parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            _parameters.UncommittedSnapshot = uncommittedSnapshot;
            _parameters.AddClauseParameter(BuchungsIDFieldID, buchungsID);
            _parameters.AddClauseParameter(MandantFieldID, mandant);
            // All three key fields are clause parameters, so at most one row matches.
            _parameters.AddClauseParameter(ChargeFieldID, charge);
            return Fetch(adapter, _parameters);
        }

        /// <summary>
        /// Performs a Fetch operation for this LagerplatzbuchungenChargenItem entity.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="parameters">Fetch parameters.</param>
        /// <returns>LagerplatzbuchungenChargenItem that matches the key.</returns>
        public static LagerplatzbuchungenChargenItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<LagerplatzbuchungenChargenItem>(parameters);
        }

        /// <summary>
        /// Performs a Delete operation for this LagerplatzbuchungenChargenItem entity using the specified adapter.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="buchungsID">BuchungsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <param name="charge">Charge field.</param>
        /// <returns><c>true</c> if delete succeceded, <c>false</c> otherwise.</returns>
        public static bool Delete(IEntityAdapter adapter, int buchungsID, short mandant, string charge)
        {
            LagerplatzbuchungenChargenItem _item = new LagerplatzbuchungenChargenItem(buchungsID, mandant, charge);
            // Delete needs only the key; failure is reported as false.
            return adapter.TryDelete(_item).IsSucceeded;
        }
        /// <summary>
        /// Batch booking items have no children here, so there is nothing to key.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
    }
}
