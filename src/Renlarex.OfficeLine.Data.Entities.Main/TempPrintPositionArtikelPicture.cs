using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Schema;
using Renlarex.OfficeLine.Data.Entities;
using System.ComponentModel;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Represents a TempPrintPositionArtikelPicture Entity Item.
    /// </summary>
    [System.SerializableAttribute]
    public class TempPrintPositionArtikelPictureItem : EntityItem
    {
        /// <summary>
        /// Represents the 'ConnID' Field.
        /// </summary>
        public const string ConnIDFieldID = "ConnID";
        /// <summary>
        /// Represents the 'ID' Field.
        /// </summary>
        public const string IDFieldID = "ID";
        /// <summary>
        /// Represents the 'InfodruckId' Field.
        /// </summary>
        public const string InfodruckIdFieldID = "InfodruckId";
        /// <summary>
        /// Represents the 'InfodruckDatum' Field.
        /// </summary>
        public const string InfodruckDatumFieldID = "InfodruckDatum";
        /// <summary>
        /// Represents the 'BildPfad' Field.
        /// </summary>
        public const string BildPfadFieldID = "BildPfad";
        /// <summary>
        /// Represents the 'Timestamp' Field.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPrintPositionArtikelPictureItem"/> class.
        /// </summary>
        public TempPrintPositionArtikelPictureItem()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPrintPositionArtikelPictureItem"/> class.
        /// </summary>
        public TempPrintPositionArtikelPictureItem(Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
        {
            // Only the key fields are assigned. BildPfad and Timestamp stay unset until they are
            // loaded or assigned.
            ConnID = connID;
            ID = iD;
            InfodruckId = infodruckId;
            InfodruckDatum = infodruckDatum;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPrintPositionArtikelPictureItem"/> class.
        /// </summary>
        public TempPrintPositionArtikelPictureItem(TempPrintPositionArtikelPictureItem source)
        {
            // Clone fills this instance from the given source item, so the copy starts with the
            // same field values.
            this.Clone(source);
        }

        /// <summary>
        /// Gets or sets the value of field 'ConnID'.
        /// </summary>
        public Int32 ConnID
        {
            get { return base.GetInt32(ConnIDFieldID); }
            set { base[ConnIDFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value of field 'ID'.
        /// </summary>
        public Int16 ID
        {
            // ID is an Int16, so callers must keep it within -32768 to 32767; a larger int has to
            // be cast explicitly before it is passed in.
            get { return base.GetInt16(IDFieldID); }
            set { base[IDFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value of field 'InfodruckId'.
        /// </summary>
        public Int32 InfodruckId
        {
            get { return base.GetInt32(InfodruckIdFieldID); }
            set { base[InfodruckIdFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value of field 'InfodruckDatum'.
        /// </summary>
        public DateTime InfodruckDatum
        {
            get { return base.GetDateTime(InfodruckDatumFieldID); }
            set { base[InfodruckDatumFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value of field 'BildPfad'.
        /// </summary>
        public String BildPfad
        {
            // BildPfad reads through GetNullableString, while BildPfadValue below reads the same
            // field through GetString. Keep both accessors in mind when deciding which one a
            // caller should use.
            get { return base.GetNullableString(BildPfadFieldID); }
            set { base[BildPfadFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of field 'BildPfad', with a null value mapped to empty.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public String BildPfadValue
        {
            // Read-only and hidden from data binding, so it cannot be used to write BildPfad.
            get { return base.GetString(BildPfadFieldID); } 
        }

        /// <summary>
        /// Gets or sets the value of field 'Timestamp'.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public Byte[] Timestamp
        {
            // Hidden from binding and browsing; the byte array is handled by the data layer and is
            // not meant for display.
            get { return base.GetBytes(TimestampFieldID); }
            set { base[TimestampFieldID] = value; }
        }

        /// <summary>
        /// Gets the <see cref="T:Type"/> of the Entity.
        /// </summary>
        public override Type EntityType
        {
            // The base entity code uses this type to resolve the entity's schema, so it must name
            // this class.
            get { return typeof (TempPrintPositionArtikelPictureItem); }
        }

        /// <summary>
        /// Creates a new instance of a 'TempPrintPositionArtikelPictureItem' entity.
        /// </summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/>.</param>
        /// <returns>An instance of TempPrintPositionArtikelPictureItem.</returns>
        public static TempPrintPositionArtikelPictureItem Create(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
        {
            // The adapter is attached so the new item can be saved through it later. Nothing is
            // read from the database here; only the four key fields are set.
            return new TempPrintPositionArtikelPictureItem(connID, iD, infodruckId, infodruckDatum) { Adapter = adapter};
        }

        /// <summary>
        /// Fetches a <see cref="TempPrintPositionArtikelPictureItem"/> instance from the specified <see cref="IEntityAdapter"/> instance.
        /// </summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/>.</param>
        /// <returns>An instance of TempPrintPositionArtikelPictureItem.</returns>
        public static TempPrintPositionArtikelPictureItem Fetch(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
        {
            // Defaults to a committed read by passing false for uncommittedSnapshot.
            return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
        }

        /// <summary>
        /// Fetches a <see cref="TempPrintPositionArtikelPictureItem"/> instance from the specified <see cref="IEntityAdapter"/> instance.
        /// </summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/>.</param>
        /// <param name="uncommittedSnapshot">if set to <c>true</c> [uncommitted snapshot].</param>
        /// <returns>An instance of TempPrintPositionArtikelPictureItem.</returns>
        public static TempPrintPositionArtikelPictureItem Fetch(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList {UncommittedSnapshot = uncommittedSnapshot};
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            parameters.AddClauseParameter(IDFieldID, iD);
            parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
            // All four clause parameters together form the key; leaving any of them out would turn
            // this into a broader query that can match several rows.
            parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a <see cref="TempPrintPositionArtikelPictureItem"/> instance from the specified <see cref="IEntityAdapter"/> instance.
        /// </summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/>.</param>
        /// <param name="parameters">A QueryParameterList instance.</param>
        /// <returns>An instance of TempPrintPositionArtikelPictureItem.</returns>
        public static TempPrintPositionArtikelPictureItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The adapter is dereferenced directly, so a null adapter throws a
            // NullReferenceException here.
            return adapter.Fetch<TempPrintPositionArtikelPictureItem>(parameters);
        }

        /// <summary>
        /// Deletes a <see cref="TempPrintPositionArtikelPictureItem"/> instance and returns true if no error occurred; otherwise, false. 
        /// </summary>
        /// <remarks>If the <see cref="TempPrintPositionArtikelPictureItem"/> was being saved, then pending changes will be lost.</remarks>
        /// <param name="adapter">An <see cref="IEntityAdapter"/>.</param>
        /// <returns>True if no error; otherwise, false.</returns>
        public static Boolean Delete(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
        {
            // Only the four key fields are set on this throwaway item; BildPfad and Timestamp stay
            // unset, so the delete is identified by the composite key alone. A failure comes back
            // as false through IsSucceeded instead of being raised to the caller.
            var entity = new TempPrintPositionArtikelPictureItem(connID, iD, infodruckId, infodruckDatum);

            return adapter.TryDelete(entity).IsSucceeded;
        }

        #region Methods

        /// <summary>
        /// Updates the data defined by child relations of the entity.
        /// </summary>
        /// <param name="childEntity">The relational information is to be interpreted from the point of view of the child.</param>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
    }

    /// <summary>
    /// Defines the contract for a collection of <see cref="TempPrintPositionArtikelPictureItem"/> instances.
    /// </summary>
    [System.SerializableAttribute]
    public class TempPrintPositionArtikelPictureSet : EntitySet<TempPrintPositionArtikelPictureItem>
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPrintPositionArtikelPictureSet"/> class.
        /// </summary>
        public TempPrintPositionArtikelPictureSet()
        {
        }

        #region Methods

        /// <summary>
        /// Gets the <see cref="T:Type"/> of (contained) Entity Items.
        /// </summary>
        public override Type EntityType
        {
            // This must name the item type and not the set type, because it describes the entities
            // the set contains.
            get { return typeof (TempPrintPositionArtikelPictureItem); }
        }

        /// <summary>
        /// Fetches a <see cref="TempPrintPositionArtikelPictureSet"/> instance from the specified <see cref="IEntityAdapter"/> instance.
        /// </summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/>.</param>
        /// <returns>An instance of TempPrintPositionArtikelPictureSet.</returns>
        public static TempPrintPositionArtikelPictureSet Fetch(IEntityAdapter adapter)
        {
            // Defaults to a committed read by passing false for uncommittedSnapshot.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Fetches a <see cref="TempPrintPositionArtikelPictureSet"/> instance from the specified <see cref="IEntityAdapter"/> instance.
        /// </summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/>.</param>
        /// <param name="uncommittedSnapshot">if set to <c>true</c> [uncommitted snapshot].</param>
        /// <returns>An instance of TempPrintPositionArtikelPictureSet.</returns>
        public static TempPrintPositionArtikelPictureSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            // No clause parameters are added, so this fetch returns every row of the table and not
            // a filtered subset.
            var parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a <see cref="TempPrintPositionArtikelPictureSet"/> instance from the specified <see cref="IEntityAdapter"/> instance.
        /// </summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/>.</param>
        /// <param name="parameters">A QueryParameterList instance.</param>
        /// <returns>An instance of TempPrintPositionArtikelPictureSet.</returns>
        public static TempPrintPositionArtikelPictureSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The adapter is dereferenced directly, so a null adapter throws a
            // NullReferenceException here.
            return adapter.Fetch<TempPrintPositionArtikelPictureSet>(parameters);
        }

        /// <summary>
        /// Finds an instance of <see cref="TempPrintPositionArtikelPictureItem"/> using the specified key fields.
        /// </summary>
        /// <returns>An instance of TempPrintPositionArtikelPictureItem; otherwise, null.</returns>
        public TempPrintPositionArtikelPictureItem FindItem(Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
        {
            PredicatePropertyCollection properties = new PredicatePropertyCollection();
            properties.AddEquals(TempPrintPositionArtikelPictureItem.ConnIDFieldID, connID);
            properties.AddEquals(TempPrintPositionArtikelPictureItem.IDFieldID, iD);
            properties.AddEquals(TempPrintPositionArtikelPictureItem.InfodruckIdFieldID, infodruckId);
            // DateTime equality compares the full value including the time part, so a date that
            // differs only in hours or seconds will not match.
            properties.AddEquals(TempPrintPositionArtikelPictureItem.InfodruckDatumFieldID, infodruckDatum);

            // FindFirst looks only through the items already loaded into this set and does not
            // query the database. It returns the first match, or null when none of the loaded
            // items has all four key values.
            return FindFirst(properties);
        }

        #endregion
    }
}
