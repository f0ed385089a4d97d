/*
 * Represents one row keyed by WdhVertragsNummer and Mandant as a field-indexed entity. Each
 * property reads its value through a typed getter of the EntityItem base and writes through the
 * base indexer, using one of the FieldID constants as the key. The static Create, Fetch and Delete
 * methods do all their storage work through an IEntityAdapter that the caller passes in. The Fetch
 * overloads lead into one method that hands a QueryParameterList, with the key fields as clause
 * parameters, to adapter.Fetch. Optional columns come in pairs: a nullable property for binding,
 * and a hidden read-only ...Value property that reads the same field through the non-nullable
 * getter.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable()]
    public class WdhVertragItem : EntityItem
    {
        /// <summary>
        /// These names are used as indexer keys in the properties and as clause parameter names in
        /// Fetch, so each value must be valid in both roles.
        /// </summary>
        public const string WdhVertragsNummerFieldID = "WdhVertragsNummer";
        public const string MandantFieldID = "Mandant";
        public const string MustervertragsnummerFieldID = "Mustervertragsnummer";
        public const string KtoFieldID = "Kto";
        public const string VertragsbeginnFieldID = "Vertragsbeginn";
        public const string AbonnentenNummerFieldID = "AbonnentenNummer";
        public const string VertragsendeFieldID = "Vertragsende";
        public const string LetzteAusfuehrungFieldID = "LetzteAusfuehrung";
        public const string NaechsteFaelligeAusfuehrungFieldID = "NaechsteFaelligeAusfuehrung";
        public const string GenerierungsstopFieldID = "Generierungsstop";
        public const string GenerierungsstopBeschreibungFieldID = "GenerierungsstopBeschreibung";
        public const string ErfassungBenutzerFieldID = "ErfassungBenutzer";
        public const string ErfassungDatumFieldID = "ErfassungDatum";
        public const string LetzteAenderungBenutzerFieldID = "LetzteAenderungBenutzer";
        public const string LetzteAenderungDatumFieldID = "LetzteAenderungDatum";
        public const string TimestampFieldID = "Timestamp";
        
        public WdhVertragItem()
        {
        }
        
        /// <summary>
        /// Fills only the two key fields; Create and Delete use it to build an item that identifies
        /// one row without loading that row.
        /// </summary>
        public WdhVertragItem(int wdhVertragsNummer, short mandant)
        {
            this.WdhVertragsNummer = wdhVertragsNummer;
            this.Mandant = mandant;
        }
        
        public WdhVertragItem(WdhVertragItem source)
        {
            // Clone fills this item from source, then the number is set to 0 so the copy does not
            // carry the source's key; Mandant and the other fields stay as Clone left them.
            this.Clone(source);
            this.WdhVertragsNummer = 0;
        }
        #region Interface properties
        
        public int WdhVertragsNummer
        {
            get { return (this.GetInt32(WdhVertragsNummerFieldID)); }
            set { this[WdhVertragsNummerFieldID] = value; }
        }
        
        public short Mandant
        {
            get { return (this.GetInt16(MandantFieldID)); }
            set { this[MandantFieldID] = value; }
        }
        
        public int Mustervertragsnummer
        {
            get { return (this.GetInt32(MustervertragsnummerFieldID)); }
            set { this[MustervertragsnummerFieldID] = value; }
        }
        
        public string Kto
        {
            get { return (this.GetString(KtoFieldID)); }
            set { this[KtoFieldID] = value; }
        }
        
        public DateTime Vertragsbeginn
        {
            get { return (this.GetDateTime(VertragsbeginnFieldID)); }
            set { this[VertragsbeginnFieldID] = value; }
        }
        
        public string AbonnentenNummer
        {
            // Nullable read of an optional text field; AbonnentenNummerValue below reads the same
            // field through GetString for callers that want a plain string.
            get { return (this.GetNullableString(AbonnentenNummerFieldID)); }
            set { this[AbonnentenNummerFieldID] = value; }
        }
        
        /// <summary>
        /// Browsable(false) hides it from designers, and it is also marked HiddenForDataBinding, so
        /// bound views show only the nullable AbonnentenNummer; it has no setter, so writes go
        /// through AbonnentenNummer.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string AbonnentenNummerValue
        {
            get { return (this.GetString(AbonnentenNummerFieldID)); }
        }
        
        /// <summary>
        /// Read as DateTime?, unlike Vertragsbeginn and NaechsteFaelligeAusfuehrung, so a missing
        /// end date can be represented.
        /// </summary>
        public DateTime? Vertragsende
        {
            get { return (this.GetNullableDateTime(VertragsendeFieldID)); }
            set { this[VertragsendeFieldID] = value; }
        }
        
        /// <summary>
        /// Non-nullable view of Vertragsende through GetDateTime; the base getter decides what this
        /// returns when the field holds no value, so check Vertragsende.HasValue when that
        /// difference matters.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public DateTime VertragsendeValue
        {
            get { return (this.GetDateTime(VertragsendeFieldID)); }
        }
        
        public DateTime? LetzteAusfuehrung
        {
            get { return (this.GetNullableDateTime(LetzteAusfuehrungFieldID)); }
            set { this[LetzteAusfuehrungFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public DateTime LetzteAusfuehrungValue
        {
            get { return (this.GetDateTime(LetzteAusfuehrungFieldID)); }
        }
        
        /// <summary>
        /// Read as a plain DateTime, so this field has no nullable form and no hidden ...Value
        /// twin.
        /// </summary>
        public DateTime NaechsteFaelligeAusfuehrung
        {
            get { return (this.GetDateTime(NaechsteFaelligeAusfuehrungFieldID)); }
            set { this[NaechsteFaelligeAusfuehrungFieldID] = value; }
        }
        
        /// <summary>
        /// Kept as the raw short with no conversion to bool, unlike the flag properties in
        /// WebshopArtikeltexteItem.
        /// </summary>
        public short Generierungsstop
        {
            get { return (this.GetInt16(GenerierungsstopFieldID)); }
            set { this[GenerierungsstopFieldID] = value; }
        }
        
        public string GenerierungsstopBeschreibung
        {
            get { return (this.GetNullableString(GenerierungsstopBeschreibungFieldID)); }
            set { this[GenerierungsstopBeschreibungFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string GenerierungsstopBeschreibungValue
        {
            get { return (this.GetString(GenerierungsstopBeschreibungFieldID)); }
        }
        
        public string ErfassungBenutzer
        {
            get { return (this.GetString(ErfassungBenutzerFieldID)); }
            set { this[ErfassungBenutzerFieldID] = value; }
        }
        
        public DateTime ErfassungDatum
        {
            get { return (this.GetDateTime(ErfassungDatumFieldID)); }
            set { this[ErfassungDatumFieldID] = value; }
        }
        
        public string LetzteAenderungBenutzer
        {
            get { return (this.GetNullableString(LetzteAenderungBenutzerFieldID)); }
            set { this[LetzteAenderungBenutzerFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string LetzteAenderungBenutzerValue
        {
            get { return (this.GetString(LetzteAenderungBenutzerFieldID)); }
        }
        
        public DateTime? LetzteAenderungDatum
        {
            get { return (this.GetNullableDateTime(LetzteAenderungDatumFieldID)); }
            set { this[LetzteAenderungDatumFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public DateTime LetzteAenderungDatumValue
        {
            get { return (this.GetDateTime(LetzteAenderungDatumFieldID)); }
        }
        
        /// <summary>
        /// Read and written as a whole byte array through GetBytes and the indexer; hidden from
        /// binding and designers.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp
        {
            get { return (this.GetBytes(TimestampFieldID)); }
            set { this[TimestampFieldID] = value; }
        }
        
        #endregion
        
        /// <summary>
        /// Reports this concrete type; WdhVertragSet returns the same type, so the set and the item
        /// describe the same entity.
        /// </summary>
        public override Type EntityType
        {
            get { return ( typeof(WdhVertragItem) ); }
        }
        
        /// <summary>
        /// Builds a key-only item and attaches the adapter; no adapter method is called here, so
        /// the caller must store the item later through that adapter.
        /// </summary>
        public static WdhVertragItem Create(IEntityAdapter adapter, int wdhVertragsNummer, short mandant)
        {
            WdhVertragItem newItem = new WdhVertragItem(wdhVertragsNummer, mandant);
            newItem.Adapter = adapter;
            return (newItem);
        }
        
        /// <summary>
        /// Convenience overload that always passes uncommittedSnapshot as false.
        /// </summary>
        public static WdhVertragItem Fetch(IEntityAdapter adapter, int wdhVertragsNummer, short mandant)
        {
            return (Fetch(adapter, wdhVertragsNummer, mandant, false));
        }
                
        /// <summary>
        /// Adds both key fields as clause parameters and passes the UncommittedSnapshot flag on
        /// unchanged; for example, (1042, 1) adds WdhVertragsNummer 1042 and Mandant 1.
        /// </summary>
        public static WdhVertragItem Fetch(IEntityAdapter adapter, int wdhVertragsNummer, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;
            queryParameters.AddClauseParameter(WdhVertragsNummerFieldID, wdhVertragsNummer);
            queryParameters.AddClauseParameter(MandantFieldID, mandant);
            
            return Fetch(adapter, queryParameters);
        }
        
        /// <summary>
        /// Final step of every Fetch overload; returns whatever adapter.Fetch yields for these
        /// parameters, including when no row matches.
        /// </summary>
        public static WdhVertragItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return (adapter.Fetch<WdhVertragItem>(parameters));
        }
        
        /// <summary>
        /// Deletes by key without loading the row: a new item holding only the number and Mandant
        /// goes to TryDelete, and only the IsSucceeded flag of the result reaches the caller.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int wdhVertragsNummer, short mandant)
        {
            WdhVertragItem toDelete = new WdhVertragItem(wdhVertragsNummer, mandant);
            return (adapter.TryDelete(toDelete).IsSucceeded);
        }
        
        /// <summary>
        /// Empty override, so this entity updates no child entity data.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }
}
