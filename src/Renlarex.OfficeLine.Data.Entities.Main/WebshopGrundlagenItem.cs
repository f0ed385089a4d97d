/*
 * Maps one row, keyed by WSKey, WSKey2, Grundlagentyp and Mandant, onto the EntityItem field
 * store; each property uses its FieldID constant as the indexer key. Create attaches an
 * IEntityAdapter to an item that holds only the keys. The Fetch overloads build a
 * QueryParameterList from the keys and call adapter.Fetch, and Delete passes a key-only item to
 * adapter.TryDelete.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable()]
    public class WebshopGrundlagenItem : EntityItem
    {
        /// <summary>
        /// These names are used as indexer keys in the properties and as clause parameter names in
        /// Fetch.
        /// </summary>
        public const string WSKeyFieldID = "WSKey";
        public const string WSKey2FieldID = "WSKey2";
        public const string GrundlagentypFieldID = "Grundlagentyp";
        public const string MandantFieldID = "Mandant";
        public const string WSBezeichnungFieldID = "WSBezeichnung";
        public const string WSExternFieldID = "WSExtern";
        public const string TimestampFieldID = "Timestamp";
        
        public WebshopGrundlagenItem()
        {
        }
        
        /// <summary>
        /// Sets only the four key fields, in the same order the static methods pass them.
        /// </summary>
        public WebshopGrundlagenItem(string wSKey, short wSKey2, int grundlagentyp, short mandant)
        {
            this.WSKey = wSKey;
            this.WSKey2 = wSKey2;
            this.Grundlagentyp = grundlagentyp;
            this.Mandant = mandant;
        }
        
        public WebshopGrundlagenItem(WebshopGrundlagenItem source)
        {
            // Clone fills this item from source and no key is reset, so the copy carries the same
            // key values.
            this.Clone(source);
        }
        #region Interface properties
        
        public string WSKey
        {
            get { return (this.GetString(WSKeyFieldID)); }
            set { this[WSKeyFieldID] = value; }
        }
        
        public short WSKey2
        {
            get { return (this.GetInt16(WSKey2FieldID)); }
            set { this[WSKey2FieldID] = value; }
        }
        
        public int Grundlagentyp
        {
            get { return (this.GetInt32(GrundlagentypFieldID)); }
            set { this[GrundlagentypFieldID] = value; }
        }
        
        public short Mandant
        {
            get { return (this.GetInt16(MandantFieldID)); }
            set { this[MandantFieldID] = value; }
        }
        
        public string WSBezeichnung
        {
            // Nullable read; WSBezeichnungValue reads the same field through GetString and has no
            // setter.
            get { return (this.GetNullableString(WSBezeichnungFieldID)); }
            set { this[WSBezeichnungFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string WSBezeichnungValue
        {
            get { return (this.GetString(WSBezeichnungFieldID)); }
        }
        
        /// <summary>
        /// Exposed as the raw short with no conversion to bool, unlike the flag properties of
        /// WebshopArtikeltexteItem.
        /// </summary>
        public short WSExtern
        {
            get { return (this.GetInt16(WSExternFieldID)); }
            set { this[WSExternFieldID] = value; }
        }
        
        /// <summary>
        /// Read and written as a whole byte array; hidden from binding and designers.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp
        {
            get { return (this.GetBytes(TimestampFieldID)); }
            set { this[TimestampFieldID] = value; }
        }
        
        #endregion
        
        public override Type EntityType
        {
            get { return ( typeof(WebshopGrundlagenItem) ); }
        }
        
        /// <summary>
        /// Makes no adapter call; the new item holds only the keys and the adapter.
        /// </summary>
        public static WebshopGrundlagenItem Create(IEntityAdapter adapter, string wSKey, short wSKey2, int grundlagentyp, short mandant)
        {
            WebshopGrundlagenItem newItem = new WebshopGrundlagenItem(wSKey, wSKey2, grundlagentyp, mandant);
            newItem.Adapter = adapter;
            return (newItem);
        }
        
        public static WebshopGrundlagenItem Fetch(IEntityAdapter adapter, string wSKey, short wSKey2, int grundlagentyp, short mandant)
        {
            // Passes uncommittedSnapshot as false.
            return (Fetch(adapter, wSKey, wSKey2, grundlagentyp, mandant, false));
        }
                
        /// <summary>
        /// Adds all four key parts as clause parameters and passes the snapshot flag on before the
        /// shared Fetch runs.
        /// </summary>
        public static WebshopGrundlagenItem Fetch(IEntityAdapter adapter, string wSKey, short wSKey2, int grundlagentyp, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;
            queryParameters.AddClauseParameter(WSKeyFieldID, wSKey);
            queryParameters.AddClauseParameter(WSKey2FieldID, wSKey2);
            queryParameters.AddClauseParameter(GrundlagentypFieldID, grundlagentyp);
            queryParameters.AddClauseParameter(MandantFieldID, mandant);
            
            return Fetch(adapter, queryParameters);
        }
        
        public static WebshopGrundlagenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return (adapter.Fetch<WebshopGrundlagenItem>(parameters));
        }
        
        public static bool Delete(IEntityAdapter adapter, string wSKey, short wSKey2, int grundlagentyp, short mandant)
        {
            WebshopGrundlagenItem toDelete = new WebshopGrundlagenItem(wSKey, wSKey2, grundlagentyp, mandant);
            // Only the IsSucceeded flag of the TryDelete result reaches the caller; the row is
            // never loaded.
            return (adapter.TryDelete(toDelete).IsSucceeded);
        }
        
        /// <summary>
        /// Empty override, so no child entity data is updated here.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }
}
