/*
 * Holds one text row for an item keyed by Artikelnummer, AuspraegungID, Sprache and Mandant. Each
 * property is stored in the EntityItem base under its FieldID constant and read back through a
 * typed getter. Create, Fetch and Delete take an IEntityAdapter from the caller and do all storage
 * work through it, and the Fetch overloads end in one call to adapter.Fetch with the four keys as
 * clause parameters. Each text column is exposed twice: as a nullable property and as a hidden
 * read-only ...Value property over the same field. WSIstGeaendert turns a stored short into a
 * bool.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable()]
    public class WebshopArtikeltexteItem : EntityItem
    {
        /// <summary>
        /// These names are used as indexer keys and as clause parameter names in Fetch, so each
        /// must be valid in both roles.
        /// </summary>
        public const string ArtikelnummerFieldID = "Artikelnummer";
        public const string AuspraegungIDFieldID = "AuspraegungID";
        public const string SpracheFieldID = "Sprache";
        public const string MandantFieldID = "Mandant";
        public const string WSIstGeaendertFieldID = "WSIstGeaendert";
        public const string WSProduktnameFieldID = "WSProduktname";
        public const string WSKurzbeschreibungFieldID = "WSKurzbeschreibung";
        public const string WSKurzbeschreibungHTMLFieldID = "WSKurzbeschreibungHTML";
        public const string WSLangbeschreibungFieldID = "WSLangbeschreibung";
        public const string WSLangbeschreibungHTMLFieldID = "WSLangbeschreibungHTML";
        public const string WSSchluesselwoerterFieldID = "WSSchluesselwoerter";
        public const string WSNichtKaeuflichHinweisFieldID = "WSNichtKaeuflichHinweis";
        public const string WSNichtKaeuflichHinweisHTMLFieldID = "WSNichtKaeuflichHinweisHTML";
        public const string TimestampFieldID = "Timestamp";
        
        public WebshopArtikeltexteItem()
        {
        }
        
        /// <summary>
        /// Arguments come in the order artikelnummer, auspraegungID, sprache, mandant;
        /// WebshopKatalogArtikelItem takes mandant second, so check the order when moving calls
        /// between the two types.
        /// </summary>
        public WebshopArtikeltexteItem(string artikelnummer, int auspraegungID, string sprache, short mandant)
        {
            this.Artikelnummer = artikelnummer;
            this.AuspraegungID = auspraegungID;
            this.Sprache = sprache;
            this.Mandant = mandant;
        }
        
        public WebshopArtikeltexteItem(WebshopArtikeltexteItem source)
        {
            // No key is reset after Clone, unlike the WdhVertragItem copy constructor, so the copy
            // carries the source's key values and refers to the same row until they are changed.
            this.Clone(source);
        }
        #region Interface properties
        
        public string Artikelnummer
        {
            get { return (this.GetString(ArtikelnummerFieldID)); }
            set { this[ArtikelnummerFieldID] = value; }
        }
        
        public int AuspraegungID
        {
            get { return (this.GetInt32(AuspraegungIDFieldID)); }
            set { this[AuspraegungIDFieldID] = value; }
        }
        
        public string Sprache
        {
            get { return (this.GetString(SpracheFieldID)); }
            set { this[SpracheFieldID] = value; }
        }
        
        public short Mandant
        {
            get { return (this.GetInt16(MandantFieldID)); }
            set { this[MandantFieldID] = value; }
        }
        
        /// <summary>
        /// A bool view over a short field; Convert.ToBoolean treats any nonzero value as true, so a
        /// stored 1 and a stored -1 both read as true, and 0 reads as false.
        /// </summary>
        public bool WSIstGeaendert
        {
            get { return (Convert.ToBoolean(this.GetInt16(WSIstGeaendertFieldID))); }
            set
            {
                // True is always written as -1 and false as 0, so a field read as true from a
                // stored 1 holds -1 after the value is set back.
                if (value) { this[WSIstGeaendertFieldID] = (short)(-1); }
                else { this[WSIstGeaendertFieldID] = (short)0; }
            }
        }
        
        public string WSProduktname
        {
            // Nullable read; the hidden WSProduktnameValue below reads the same field through
            // GetString, and every text column further down uses the same pair.
            get { return (this.GetNullableString(WSProduktnameFieldID)); }
            set { this[WSProduktnameFieldID] = value; }
        }
        
        /// <summary>
        /// Read-only and hidden from binding and designers; changes go through WSProduktname.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string WSProduktnameValue
        {
            get { return (this.GetString(WSProduktnameFieldID)); }
        }
        
        public string WSKurzbeschreibung
        {
            get { return (this.GetNullableString(WSKurzbeschreibungFieldID)); }
            set { this[WSKurzbeschreibungFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string WSKurzbeschreibungValue
        {
            get { return (this.GetString(WSKurzbeschreibungFieldID)); }
        }
        
        /// <summary>
        /// Kept in its own field, separate from WSKurzbeschreibung; neither property converts or
        /// updates the other, so callers must set both.
        /// </summary>
        public string WSKurzbeschreibungHTML
        {
            get { return (this.GetNullableString(WSKurzbeschreibungHTMLFieldID)); }
            set { this[WSKurzbeschreibungHTMLFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string WSKurzbeschreibungHTMLValue
        {
            get { return (this.GetString(WSKurzbeschreibungHTMLFieldID)); }
        }
        
        public string WSLangbeschreibung
        {
            get { return (this.GetNullableString(WSLangbeschreibungFieldID)); }
            set { this[WSLangbeschreibungFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string WSLangbeschreibungValue
        {
            get { return (this.GetString(WSLangbeschreibungFieldID)); }
        }
        
        public string WSLangbeschreibungHTML
        {
            get { return (this.GetNullableString(WSLangbeschreibungHTMLFieldID)); }
            set { this[WSLangbeschreibungHTMLFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string WSLangbeschreibungHTMLValue
        {
            get { return (this.GetString(WSLangbeschreibungHTMLFieldID)); }
        }
        
        public string WSSchluesselwoerter
        {
            get { return (this.GetNullableString(WSSchluesselwoerterFieldID)); }
            set { this[WSSchluesselwoerterFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string WSSchluesselwoerterValue
        {
            get { return (this.GetString(WSSchluesselwoerterFieldID)); }
        }
        
        public string WSNichtKaeuflichHinweis
        {
            get { return (this.GetNullableString(WSNichtKaeuflichHinweisFieldID)); }
            set { this[WSNichtKaeuflichHinweisFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string WSNichtKaeuflichHinweisValue
        {
            get { return (this.GetString(WSNichtKaeuflichHinweisFieldID)); }
        }
        
        public string WSNichtKaeuflichHinweisHTML
        {
            get { return (this.GetNullableString(WSNichtKaeuflichHinweisHTMLFieldID)); }
            set { this[WSNichtKaeuflichHinweisHTMLFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string WSNichtKaeuflichHinweisHTMLValue
        {
            get { return (this.GetString(WSNichtKaeuflichHinweisHTMLFieldID)); }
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
            get { return ( typeof(WebshopArtikeltexteItem) ); }
        }
        
        /// <summary>
        /// Attaches the adapter to a key-only item without calling the adapter, so storing the item
        /// is left to the caller.
        /// </summary>
        public static WebshopArtikeltexteItem Create(IEntityAdapter adapter, string artikelnummer, int auspraegungID, string sprache, short mandant)
        {
            WebshopArtikeltexteItem newItem = new WebshopArtikeltexteItem(artikelnummer, auspraegungID, sprache, mandant);
            newItem.Adapter = adapter;
            return (newItem);
        }
        
        /// <summary>
        /// Passes uncommittedSnapshot as false.
        /// </summary>
        public static WebshopArtikeltexteItem Fetch(IEntityAdapter adapter, string artikelnummer, int auspraegungID, string sprache, short mandant)
        {
            return (Fetch(adapter, artikelnummer, auspraegungID, sprache, mandant, false));
        }
                
        /// <summary>
        /// All four key parts become clause parameters, so Sprache counts as much as the item keys;
        /// for example, ("A100", 0, "DE", 1) adds four clause parameters before the shared Fetch
        /// runs.
        /// </summary>
        public static WebshopArtikeltexteItem Fetch(IEntityAdapter adapter, string artikelnummer, int auspraegungID, string sprache, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;
            queryParameters.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
            queryParameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
            queryParameters.AddClauseParameter(SpracheFieldID, sprache);
            queryParameters.AddClauseParameter(MandantFieldID, mandant);
            
            return Fetch(adapter, queryParameters);
        }
        
        /// <summary>
        /// Shared final step of the key overloads; callers can also pass their own
        /// QueryParameterList here.
        /// </summary>
        public static WebshopArtikeltexteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return (adapter.Fetch<WebshopArtikeltexteItem>(parameters));
        }
        
        /// <summary>
        /// Builds a transient item holding only the key fields and returns just the IsSucceeded
        /// flag from TryDelete, without loading the row first.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, string artikelnummer, int auspraegungID, string sprache, short mandant)
        {
            WebshopArtikeltexteItem toDelete = new WebshopArtikeltexteItem(artikelnummer, auspraegungID, sprache, mandant);
            return (adapter.TryDelete(toDelete).IsSucceeded);
        }
        
        /// <summary>
        /// Empty override, so no child entity data is updated from here.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }
}
