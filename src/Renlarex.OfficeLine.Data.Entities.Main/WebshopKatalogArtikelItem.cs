/*
 * Maps one row, keyed by Artikelnummer, Mandant, AuspraegungID and WSGuid, onto the EntityItem
 * field store, with WSIstGeerbt as a bool view over a short field. Create, Fetch and Delete do
 * their storage work through an IEntityAdapter passed in by the caller. The Fetch overloads that
 * take keys build a QueryParameterList and end in adapter.Fetch.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable()]
    public class WebshopKatalogArtikelItem : EntityItem
    {
        public const string ArtikelnummerFieldID = "Artikelnummer";
        public const string MandantFieldID = "Mandant";
        public const string AuspraegungIDFieldID = "AuspraegungID";
        public const string WSGuidFieldID = "WSGuid";
        public const string WSIstGeerbtFieldID = "WSIstGeerbt";
        public const string TimestampFieldID = "Timestamp";
        
        public WebshopKatalogArtikelItem()
        {
        }
        
        /// <summary>
        /// Mandant is the second argument here, while WebshopArtikeltexteItem takes it last; the
        /// static methods below pass their arguments in this same order.
        /// </summary>
        public WebshopKatalogArtikelItem(string artikelnummer, short mandant, int auspraegungID, string wSGuid)
        {
            this.Artikelnummer = artikelnummer;
            this.Mandant = mandant;
            this.AuspraegungID = auspraegungID;
            this.WSGuid = wSGuid;
        }
        
        public WebshopKatalogArtikelItem(WebshopKatalogArtikelItem source)
        {
            // No key is reset after Clone, so the copy keeps the source's key values.
            this.Clone(source);
        }
        #region Interface properties
        
        public string Artikelnummer
        {
            get { return (this.GetString(ArtikelnummerFieldID)); }
            set { this[ArtikelnummerFieldID] = value; }
        }
        
        public short Mandant
        {
            get { return (this.GetInt16(MandantFieldID)); }
            set { this[MandantFieldID] = value; }
        }
        
        public int AuspraegungID
        {
            get { return (this.GetInt32(AuspraegungIDFieldID)); }
            set { this[AuspraegungIDFieldID] = value; }
        }
        
        /// <summary>
        /// Part of the key and handled as text through GetString; nothing here parses it or checks
        /// its format.
        /// </summary>
        public string WSGuid
        {
            get { return (this.GetString(WSGuidFieldID)); }
            set { this[WSGuidFieldID] = value; }
        }
        
        public bool WSIstGeerbt
        {
            // Convert.ToBoolean treats any nonzero short as true, so a stored 1 or -1 reads as
            // true, and 0 reads as false.
            get { return (Convert.ToBoolean(this.GetInt16(WSIstGeerbtFieldID))); }
            set
            {
                // True is always written as -1 and false as 0.
                if (value) { this[WSIstGeerbtFieldID] = (short)(-1); }
                else { this[WSIstGeerbtFieldID] = (short)0; }
            }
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
            get { return ( typeof(WebshopKatalogArtikelItem) ); }
        }
        
        /// <summary>
        /// Attaches the adapter without any adapter call, so storing the item is left to the
        /// caller.
        /// </summary>
        public static WebshopKatalogArtikelItem Create(IEntityAdapter adapter, string artikelnummer, short mandant, int auspraegungID, string wSGuid)
        {
            WebshopKatalogArtikelItem newItem = new WebshopKatalogArtikelItem(artikelnummer, mandant, auspraegungID, wSGuid);
            newItem.Adapter = adapter;
            return (newItem);
        }
        
        public static WebshopKatalogArtikelItem Fetch(IEntityAdapter adapter, string artikelnummer, short mandant, int auspraegungID, string wSGuid)
        {
            // Passes uncommittedSnapshot as false.
            return (Fetch(adapter, artikelnummer, mandant, auspraegungID, wSGuid, false));
        }
                
        /// <summary>
        /// Adds the four key parts as clause parameters, in constructor order, and passes the
        /// snapshot flag on.
        /// </summary>
        public static WebshopKatalogArtikelItem Fetch(IEntityAdapter adapter, string artikelnummer, short mandant, int auspraegungID, string wSGuid, bool uncommittedSnapshot)
        {
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;
            queryParameters.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
            queryParameters.AddClauseParameter(MandantFieldID, mandant);
            queryParameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
            queryParameters.AddClauseParameter(WSGuidFieldID, wSGuid);
            
            return Fetch(adapter, queryParameters);
        }
        
        public static WebshopKatalogArtikelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return (adapter.Fetch<WebshopKatalogArtikelItem>(parameters));
        }
        
        /// <summary>
        /// Deletes without loading the row: a key-only item goes to TryDelete, and only the
        /// IsSucceeded flag is returned.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, string artikelnummer, short mandant, int auspraegungID, string wSGuid)
        {
            WebshopKatalogArtikelItem toDelete = new WebshopKatalogArtikelItem(artikelnummer, mandant, auspraegungID, wSGuid);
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
