using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Serializable entity for one house bank's German-variant bank details, keyed by HB and
    /// Mandant; values live in the base item's field store under the FieldID names below.
    /// </summary>
    [Serializable]
    public class HausbankenDItem : EntityItem
    {
    #region Class -  ItemTemplate
        /// <summary>
        /// These strings are the field keys used by the getters, setters, query clauses and
        /// predicates, so renaming one changes which stored column is read or filtered.
        /// </summary>
        public const string HBFieldID = "HB";
        public const string MandantFieldID = "Mandant";
        public const string BLZFieldID = "BLZ";
        public const string KontoFieldID = "Konto";
        public const string DtaReferenzFieldID = "DtaReferenz";
        public const string LaufNrScheckFieldID = "LaufNrScheck";
        public const string BanktypFieldID = "Banktyp";
        public const string KontoSpesenFieldID = "KontoSpesen";
        public const string WKzSpesenFieldID = "WKzSpesen";
        public const string AZVKundennummerFieldID = "AZVKundennummer";
        public const string LZBBereichsnummerFieldID = "LZBBereichsnummer";
        public const string FirmennummerFieldID = "Firmennummer";
        public const string BrancheFieldID = "Branche";
        public const string KostenverrechnungFieldID = "Kostenverrechnung";
        public const string AzvAnsprechpartnerFieldID = "AzvAnsprechpartner";
        public const string AzvTelefonFieldID = "AzvTelefon";
        public const string IBANFieldID = "IBAN";
        public const string BICFieldID = "BIC";
        public const string SepaZahlungsverkehrFieldID = "SepaZahlungsverkehr";
        public const string GSAuszugnummerFieldID = "GSAuszugnummer";
        public const string OnlineSaldoFieldID = "OnlineSaldo";
        public const string OnlineLastKontoAuszugFieldID = "OnlineLastKontoAuszug";
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Leaves every field unset, including the key fields, so the item has no identity until HB
        /// and Mandant are assigned.
        /// </summary>
        public HausbankenDItem()
        {
            //empty
        }

        /// <summary>
        /// Sets only the two key fields; this is the form Create and Delete build, and every other
        /// field stays unset.
        /// </summary>
        public HausbankenDItem(System.String hB, System.Int16 mandant)
        {
            this.HB = hB;
            this.Mandant = mandant;
        }

        /// <summary>
        /// Copies through the base Clone, so what the copy shares with the source depends on that
        /// method.
        /// </summary>
        public HausbankenDItem(HausbankenDItem source)
        {
            this.Clone(source);
        }

        // ClassItemProperties
        // PropertyItemPK

        public string HB
        {
            // HB and Mandant together form the key; Fetch, Delete and the parent's
            // UpdateConstrainedData all address a record by this pair.
            get { return GetString(HBFieldID); }
            set { this[HBFieldID] = value; }
        }

        public Int16 Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        // PropertyItemNormal

        public string BLZ
        {
            // The nullable getter can give null for an unset field, while BLZValue reads the same
            // field through the non-nullable getter; neither the setter nor BLZValue has any other
            // effect.
            get { return GetNullableString(BLZFieldID); }
            set { this[BLZFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string BLZValue
        {
            get { return GetString(BLZFieldID); }
        }
        public string Konto
        {
            get { return GetNullableString(KontoFieldID); }
            set { this[KontoFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string KontoValue
        {
            get { return GetString(KontoFieldID); }
        }
        public Int32? DtaReferenz
        {
            get { return GetNullableInt32(DtaReferenzFieldID); }
            set { this[DtaReferenzFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Int32 DtaReferenzValue
        {
            // Whatever the base GetInt32 returns for a null field is what callers see here, so
            // test DtaReferenz for null when absence must be told apart from a real value.
            get { return GetInt32(DtaReferenzFieldID); }
        }
        public Decimal? LaufNrScheck
        {
            get { return GetNullableDecimal(LaufNrScheckFieldID); }
            set { this[LaufNrScheckFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Decimal LaufNrScheckValue
        {
            get { return GetDecimal(LaufNrScheckFieldID); }
        }
        public Int16? Banktyp
        {
            get { return GetNullableInt16(BanktypFieldID); }
            set { this[BanktypFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Int16 BanktypValue
        {
            get { return GetInt16(BanktypFieldID); }
        }
        public string KontoSpesen
        {
            get { return GetNullableString(KontoSpesenFieldID); }
            set { this[KontoSpesenFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string KontoSpesenValue
        {
            get { return GetString(KontoSpesenFieldID); }
        }
        public string WKzSpesen
        {
            get { return GetNullableString(WKzSpesenFieldID); }
            set { this[WKzSpesenFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string WKzSpesenValue
        {
            get { return GetString(WKzSpesenFieldID); }
        }
        public string AZVKundennummer
        {
            get { return GetNullableString(AZVKundennummerFieldID); }
            set { this[AZVKundennummerFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string AZVKundennummerValue
        {
            get { return GetString(AZVKundennummerFieldID); }
        }
        public Int16? LZBBereichsnummer
        {
            get { return GetNullableInt16(LZBBereichsnummerFieldID); }
            set { this[LZBBereichsnummerFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Int16 LZBBereichsnummerValue
        {
            get { return GetInt16(LZBBereichsnummerFieldID); }
        }
        public Int32? Firmennummer
        {
            get { return GetNullableInt32(FirmennummerFieldID); }
            set { this[FirmennummerFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Int32 FirmennummerValue
        {
            get { return GetInt32(FirmennummerFieldID); }
        }
        public Int16? Branche
        {
            get { return GetNullableInt16(BrancheFieldID); }
            set { this[BrancheFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Int16 BrancheValue
        {
            get { return GetInt16(BrancheFieldID); }
        }
        public string Kostenverrechnung
        {
            get { return GetNullableString(KostenverrechnungFieldID); }
            set { this[KostenverrechnungFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string KostenverrechnungValue
        {
            get { return GetString(KostenverrechnungFieldID); }
        }
        public string AzvAnsprechpartner
        {
            get { return GetNullableString(AzvAnsprechpartnerFieldID); }
            set { this[AzvAnsprechpartnerFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string AzvAnsprechpartnerValue
        {
            get { return GetString(AzvAnsprechpartnerFieldID); }
        }
        public string AzvTelefon
        {
            get { return GetNullableString(AzvTelefonFieldID); }
            set { this[AzvTelefonFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string AzvTelefonValue
        {
            get { return GetString(AzvTelefonFieldID); }
        }
        public string IBAN
        {
            get { return GetNullableString(IBANFieldID); }
            set { this[IBANFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string IBANValue
        {
            get { return GetString(IBANFieldID); }
        }
        public string BIC
        {
            get { return GetNullableString(BICFieldID); }
            set { this[BICFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string BICValue
        {
            get { return GetString(BICFieldID); }
        }
        /// <summary>
        /// Unlike the neighbouring fields this one has no nullable form and no Value twin; it is
        /// read straight through GetInt16.
        /// </summary>
        public Int16 SepaZahlungsverkehr
        {
            get { return GetInt16(SepaZahlungsverkehrFieldID); }
            set { this[SepaZahlungsverkehrFieldID] = value; }
        }
        public Int32? GSAuszugnummer
        {
            get { return GetNullableInt32(GSAuszugnummerFieldID); }
            set { this[GSAuszugnummerFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Int32 GSAuszugnummerValue
        {
            get { return GetInt32(GSAuszugnummerFieldID); }
        }
        public Decimal? OnlineSaldo
        {
            get { return GetNullableDecimal(OnlineSaldoFieldID); }
            set { this[OnlineSaldoFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Decimal OnlineSaldoValue
        {
            get { return GetDecimal(OnlineSaldoFieldID); }
        }
        public System.DateTime? OnlineLastKontoAuszug
        {
            get { return GetNullableDateTime(OnlineLastKontoAuszugFieldID); }
            set { this[OnlineLastKontoAuszugFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.DateTime OnlineLastKontoAuszugValue
        {
            get { return GetDateTime(OnlineLastKontoAuszugFieldID); }
        }

        // PropertyItemCortax

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            // Row version marker kept out of data binding and property grids; overwriting it
            // changes what the adapter sees as the row's version.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }





        #endregion

        /// <summary>
        /// Overridden so base-class code that works on EntityType resolves to this concrete item
        /// type.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(Renlarex.OfficeLine.Data.Entities.Main.HausbankenDItem); }
        }


        /// <summary>
        /// Only the key is set here; the adapter is attached so later save or fetch calls on the
        /// item can use it.
        /// </summary>
        public static HausbankenDItem Create(IEntityAdapter adapter, System.String hB, System.Int16 mandant)
        {
            HausbankenDItem item = new HausbankenDItem(hB, mandant);
            item.Adapter = adapter;
            return item;
        }


                                /// <summary>
                                /// Shortcut for the committed read, with uncommittedSnapshot passed
                                /// as false.
                                /// </summary>
                                static public new HausbankenDItem Fetch(IEntityAdapter adapter, System.String hB, System.Int16 mandant)
        {
            return Fetch(adapter, hB, mandant, false);
        }

        /// <summary>
        /// Both key fields go into the clause, so at most the single record for that pair is
        /// addressed; uncommittedSnapshot is handed to the query as given.
        /// </summary>
        static public new HausbankenDItem Fetch(IEntityAdapter adapter, System.String hB, System.Int16 mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(HBFieldID, hB);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        static public new HausbankenDItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<HausbankenDItem>(parameters);
        }

        /// <summary>
        /// Builds a bare key-only item and asks the adapter to delete it; a failed delete is
        /// returned as false rather than thrown.
        /// </summary>
        static public new bool Delete(IEntityAdapter adapter, System.String hB, System.Int16 mandant)
        {
            HausbankenDItem item = new HausbankenDItem(hB, mandant);
            return adapter.TryDelete(item).IsSucceeded;
        }


        /// <summary>
        /// Empty because this item holds no child sets whose key fields must follow its own.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }
}
