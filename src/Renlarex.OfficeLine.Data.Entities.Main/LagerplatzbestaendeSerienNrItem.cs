using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Represents a LagerplatzbestaendeSerienNrItem directly mapped to table "dbo.LagerplatzbestaendeSerienNr".
    /// Note: Empty strings are handled as DBNull values.
    /// </summary>
    [Serializable]
    public class LagerplatzbestaendeSerienNrItem : EntityItem
    {
        /// <summary>
        /// The key is BestandsID, Mandant and Seriennummer; one serial number can appear once per
        /// stock record and company.
        /// </summary>
        public const string BestandsIDFieldID = "BestandsID";
        public const string MandantFieldID = "Mandant";
        public const string SeriennummerFieldID = "Seriennummer";
        public const string PickPosIDFieldID = "PickPosID";
        public const string TimestampFieldID = "Timestamp";

        #region Constructors

        /// <summary>
        /// Creates a new empty LagerplatzbestaendeSerienNrItem.
        /// </summary>
        public LagerplatzbestaendeSerienNrItem()
        {
        }

        /// <summary>
        /// Creates a new LagerplatzbestaendeSerienNrItem for existing data.
        /// </summary>
        /// <param name="bestandsID">BestandsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <param name="seriennummer">Seriennummer field.</param>
        public LagerplatzbestaendeSerienNrItem(int bestandsID, short mandant, string seriennummer)
        {
            BestandsID = bestandsID;
            Mandant = mandant;
            // Seriennummer is part of the key; since empty strings are stored as DBNull, an empty
            // serial number does not give a usable key.
            Seriennummer = seriennummer;
        }

        /// <summary>
        /// Copy constructor.
        /// </summary>
        /// <param name="source">The source.</param>
        public LagerplatzbestaendeSerienNrItem(LagerplatzbestaendeSerienNrItem source)
        {
            // Unlike the stock record copy, this copy keeps the full key, so saving it as new
            // clashes with the source row unless the key is changed.
            Clone(source);
        }

        #endregion

        #region Properties

        /// <summary>
        /// Gets or sets field BestandsID in LagerplatzbestaendeSerienNrItem.
        /// </summary>
        public int BestandsID
        {
            get { return GetInt32(BestandsIDFieldID); }
            set { this[BestandsIDFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets field Mandant in LagerplatzbestaendeSerienNrItem.
        /// </summary>
        public Int16 Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets field Seriennummer in LagerplatzbestaendeSerienNrItem.
        /// </summary>
        public string Seriennummer
        {
            get { return GetString(SeriennummerFieldID); }
            set { this[SeriennummerFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets field PickPosID in LagerplatzbestaendeSerienNrItem.
        /// </summary>
        public int? PickPosID
        {
            // PickPosID is optional; PickPosIDValue below reads the same field as a plain int.
            get { return GetNullableInt32(PickPosIDFieldID); }
            set { this[PickPosIDFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of field PickPosID in LagerplatzbestaendeSerienNrItem.
        /// </summary>
        [global::Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute]
        [global::System.ComponentModel.Browsable(false)]
        public int PickPosIDValue
        {
            get { return GetInt32(PickPosIDFieldID); }
        }

        /// <summary>
        /// Gets or sets field Timestamp in LagerplatzbestaendeSerienNrItem.
        /// </summary>
        [global::Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute]
        [global::System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        /// <summary>
        /// Gets the type of the entity item.
        /// </summary>
        /// <value>The type of the entity item.</value>
        public override Type EntityType
        {
            get { return typeof(LagerplatzbestaendeSerienNrItem); }
        }

        #endregion

        #region Operations

        /// <summary>
        /// Creates a new LagerplatzbestaendeSerienNrItem using the specified adapter.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="bestandsID">BestandsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <param name="seriennummer">Seriennummer field.</param>
        /// <returns>New initialized LagerplatzbestaendeSerienNrItem.</returns>
        public static LagerplatzbestaendeSerienNrItem Create(IEntityAdapter adapter, int bestandsID, short mandant, string seriennummer)
        {
            // Builds the item in memory only; nothing is written until the adapter stores it.
            return new LagerplatzbestaendeSerienNrItem(bestandsID, mandant, seriennummer) { Adapter = adapter };
        }

        /// <summary>
        /// Performs a Fetch operation for this LagerplatzbestaendeSerienNrItem entity.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="bestandsID">BestandsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <param name="seriennummer">Seriennummer field.</param>
        /// <returns>LagerplatzbestaendeSerienNrItem that matches the key.</returns>
        public static LagerplatzbestaendeSerienNrItem Fetch(IEntityAdapter adapter, int bestandsID, short mandant, string seriennummer)
        {
            return Fetch(adapter, bestandsID, mandant, seriennummer, false);
        }

        /// <summary>
        /// Performs a Fetch operation for this LagerplatzbestaendeSerienNrItem entity.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="bestandsID">BestandsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <param name="seriennummer">Seriennummer field.</param>
        /// <param name="uncommittedSnapshot">if set to <c>true</c> queries the fetch using uncommitted data snapshot.</param>
        /// <returns>LagerplatzbestaendeSerienNrItem that matches the key.</returns>
        public static LagerplatzbestaendeSerienNrItem Fetch(IEntityAdapter adapter, int bestandsID, short mandant, string seriennummer, bool uncommittedSnapshot)
        {
            Renlarex.OfficeLine.Data.QueryParameterList _parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            _parameters.UncommittedSnapshot = uncommittedSnapshot;
            _parameters.AddClauseParameter(BestandsIDFieldID, bestandsID);
            _parameters.AddClauseParameter(MandantFieldID, mandant);
            // All three key fields are clause parameters, so at most one row matches.
            _parameters.AddClauseParameter(SeriennummerFieldID, seriennummer);
            return Fetch(adapter, _parameters);
        }

        /// <summary>
        /// Performs a Fetch operation for this LagerplatzbestaendeSerienNrItem entity.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="parameters">Fetch parameters.</param>
        /// <returns>LagerplatzbestaendeSerienNrItem that matches the key.</returns>
        public static LagerplatzbestaendeSerienNrItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<LagerplatzbestaendeSerienNrItem>(parameters);
        }

        /// <summary>
        /// Performs a Delete operation for this LagerplatzbestaendeSerienNrItem entity using the specified adapter.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="bestandsID">BestandsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <param name="seriennummer">Seriennummer field.</param>
        /// <returns><c>true</c> if delete succeceded, <c>false</c> otherwise.</returns>
        public static bool Delete(IEntityAdapter adapter, int bestandsID, short mandant, string seriennummer)
        {
            LagerplatzbestaendeSerienNrItem _item = new LagerplatzbestaendeSerienNrItem(bestandsID, mandant, seriennummer);
            // Delete reports failure as false from the adapter's result instead of throwing from
            // this method.
            return adapter.TryDelete(_item).IsSucceeded;
        }
        /// <summary>
        /// Serial number items have no children of their own here, so there is nothing to key.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
    }
}
