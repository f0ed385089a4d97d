/*
 * Represents one webshop log row as a typed wrapper over the EntityItem field store. Each property
 * reads through a typed getter and writes through the indexer, using its field-ID constant. Static
 * Create, Fetch and Delete methods take an IEntityAdapter. Fetch builds clause parameters from
 * ProtokollID and Mandant and funnels into adapter.Fetch, while Delete builds an item holding only
 * the key and hands it to TryDelete.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>
    /// Sync log row keyed by ProtokollID and Mandant; there is no collection type for it in this
    /// file.
    /// </summary>
    [Serializable]
    public class WebshopProtokolleItem : EntityItem
    {
        #region field IDs
        /// <summary>
        /// These constants are used both as indexer keys for the row fields and as column names in
        /// the query clauses built by Fetch.
        /// </summary>
        public const string ProtokollIDFieldID = "ProtokollID";
        public const string MandantFieldID = "Mandant";
        public const string AktionFieldID = "Aktion";
        public const string StartmodusFieldID = "Startmodus";
        public const string ErstelltAmFieldID = "ErstelltAm";
        public const string BenutzerFieldID = "Benutzer";
        public const string AbgeschlossenFieldID = "Abgeschlossen";
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region properties
        public int ProtokollID
        {
            get { return GetInt32(ProtokollIDFieldID); }
            set { this[ProtokollIDFieldID] = value; }
        }

        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        public short Aktion
        {
            get { return GetInt16(AktionFieldID); }
            set { this[AktionFieldID] = value; }
        }

        public short Startmodus
        {
            get { return GetInt16(StartmodusFieldID); }
            set { this[StartmodusFieldID] = value; }
        }

        /// <summary>
        /// Read through GetDateTime, which returns a non-nullable DateTime, so this field has no
        /// null state at this level.
        /// </summary>
        public DateTime ErstelltAm
        {
            get { return GetDateTime(ErstelltAmFieldID); }
            set { this[ErstelltAmFieldID] = value; }
        }

        public string Benutzer
        {
            get { return GetString(BenutzerFieldID); }
            set { this[BenutzerFieldID] = value; }
        }

        /// <summary>
        /// Same 16-bit flag encoding: true stored as -1, false as 0, non-zero reads as true.
        /// </summary>
        public bool Abgeschlossen
        {
            get { return Convert.ToBoolean(GetInt16(AbgeschlossenFieldID)); }
            set
            {
                // Writes the short values -1 or 0 explicitly, so the stored type matches what
                // GetInt16 reads back.
                if (value)
                    this[AbgeschlossenFieldID] = (short)-1;
                else
                    this[AbgeschlossenFieldID] = (short)0;
            }
        }

        /// <summary>
        /// Hides the concurrency byte array from property grids and from data binding.
        /// </summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        #endregion

        #region entity type
        public override Type EntityType
        {
            get { return typeof(WebshopProtokolleItem); }
        }
        #endregion

        #region static methods
        /// <summary>
        /// Sets only Mandant; ProtokollID is left at its default here, unlike the other Create
        /// methods, which set the full key.
        /// </summary>
        static public WebshopProtokolleItem Create(IEntityAdapter adapter, short mandant)
        {
            // The object initializer sets Adapter after the constructor has set Mandant, so the
            // item is tied to the adapter that will store it.
            return new WebshopProtokolleItem(mandant) { Adapter = adapter };
        }

        static public WebshopProtokolleItem Fetch(IEntityAdapter adapter, int protokollID, short mandant)
        {
            return Fetch(adapter, protokollID, mandant, false);
        }

        /// <summary>
        /// Both ProtokollID and Mandant go into the clause.
        /// </summary>
        static public WebshopProtokolleItem Fetch(IEntityAdapter adapter, int protokollID, short mandant, bool uncommittedSnapshot)
        {
            // Starts a fresh parameter list for each call, so no clause values carry over between
            // fetches.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(ProtokollIDFieldID, protokollID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            // Forwards to the QueryParameterList overload, which is the only one here that calls
            // the adapter.
            return Fetch(adapter, parameters);
        }

        static public WebshopProtokolleItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<WebshopProtokolleItem>(parameters);
        }

        /// <summary>
        /// The single-argument constructor sets only Mandant, so ProtokollID is assigned in the
        /// initializer to complete the key before deleting.
        /// </summary>
        static public bool Delete(IEntityAdapter adapter, int protokollID, short mandant)
        {
            // The new item is never fetched; it carries only the key values that TryDelete needs.
            WebshopProtokolleItem entity = new WebshopProtokolleItem(mandant) { ProtokollID = protokollID };
            // Returns only the IsSucceeded flag of the TryDelete result, so the caller gets no
            // failure details.
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion

        #region constructors
        public WebshopProtokolleItem()
        {
        }

        public WebshopProtokolleItem(short mandant)
        {
            this.Mandant = mandant;
        }

        /// <summary>
        /// Builds an item from an existing one through the base Clone method, so the copy holds the
        /// same field values as the source.
        /// </summary>
        public WebshopProtokolleItem(WebshopProtokolleItem source)
        {
            Clone(source);
        }
        #endregion

        #region eventing
        #endregion

        #region data operations
        #endregion

        #region constrained data updates
        /// <summary>
        /// Overrides the base hook with an empty body, so a change in a child entity pushes no
        /// values into this row.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            // no constraints
        }
        #endregion

        #region data administration
        #endregion
    }
}
