/*
 * Maps one row, keyed by BelPosStID, Erfassungstyp and Mandant, to typed properties. Each property
 * reads or writes a named field through the EntityItem indexer and typed getters, with the FieldID
 * constants as keys. Most non-key fields come in pairs: a settable nullable property, and a
 * read-only Value property that reads the same field through the non-nullable getter. Three flag
 * fields are stored as short and exposed as bool. Fetch builds a QueryParameterList for the
 * adapter, and Delete sends a key-only instance to TryDelete.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using System.Data;
    using System.Data.SqlTypes;
    using System.ComponentModel;
    using Renlarex.OfficeLine.Data;

    [Serializable()]
    public class PJBelegeStuecklistenItem : EntityItem {
        /// <summary>
        /// Field names used as indexer keys and as Fetch clause names. PJBelegeStuecklistenSet uses
        /// MandantFieldID as well, so changing a value changes what both of them address.
        /// </summary>
        public const string BelPosStIDFieldID = "BelPosStID";        
        public const string ErfassungstypFieldID = "Erfassungstyp";        
        public const string MandantFieldID = "Mandant";        
        public const string BelPosIDFieldID = "BelPosID";        
        public const string BelIDFieldID = "BelID";        
        public const string VorPosStIDFieldID = "VorPosStID";        
        public const string ReferenzFieldID = "Referenz";        
        public const string ArtikelnummerFieldID = "Artikelnummer";        
        public const string AuspraegungIDFieldID = "AuspraegungID";        
        public const string StuecklistenTypFieldID = "StuecklistenTyp";        
        public const string NachweispflichtFieldID = "Nachweispflicht";        
        public const string ArtikelgruppeFieldID = "Artikelgruppe";        
        public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";        
        public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";        
        public const string Bezeichnung1FieldID = "Bezeichnung1";        
        public const string Bezeichnung2FieldID = "Bezeichnung2";        
        public const string SteuercodeFieldID = "Steuercode";        
        public const string SteuerklasseFieldID = "Steuerklasse";        
        public const string ErloescodeFieldID = "Erloescode";        
        public const string WareneinsatzcodeFieldID = "Wareneinsatzcode";        
        public const string WarenbestandcodeFieldID = "Warenbestandcode";        
        public const string SachkontoFieldID = "Sachkonto";        
        public const string SachkontoWZFieldID = "SachkontoWZ";        
        public const string SachkontoWBFieldID = "SachkontoWB";        
        public const string EinzelpreisFieldID = "Einzelpreis";        
        public const string EinzelpreisManuellFieldID = "EinzelpreisManuell";        
        public const string EinzelpreisNksFieldID = "EinzelpreisNks";        
        public const string GesamtpreisFieldID = "Gesamtpreis";        
        public const string GesamtpreisInternEWFieldID = "GesamtpreisInternEW";        
        public const string MittlererEKFieldID = "MittlererEK";        
        public const string RoherloesFieldID = "Roherloes";        
        public const string MengeFaktorFieldID = "MengeFaktor";        
        public const string MengeBasisFieldID = "MengeBasis";        
        public const string MengeBasiseinheitFieldID = "MengeBasiseinheit";        
        public const string MengeBasisNKSFieldID = "MengeBasisNKS";        
        public const string PreiseinheitFieldID = "Preiseinheit";        
        public const string StatistikkennzeichenFieldID = "Statistikkennzeichen";        
        public const string ChargenpflichtFieldID = "Chargenpflicht";        
        public const string EinzelgewichtFieldID = "Einzelgewicht";        
        public const string SortierungFieldID = "Sortierung";        
        public const string ArtikelartFieldID = "Artikelart";        
        public const string RessourcenRefFieldID = "RessourcenRef";        
        public const string LagerplatzzuordnungFieldID = "Lagerplatzzuordnung";        
        public const string SaveStatusFieldID = "SaveStatus";        
        public const string ProjektEKBelPosIDFieldID = "ProjektEKBelPosID";        
        public const string MittlererEKManuellFieldID = "MittlererEKManuell";        
        public const string EinzeleigenmasseFieldID = "Einzeleigenmasse";        
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Creates an item with no fields assigned. The key constructor and Create are the ways to
        /// start with the key already set.
        /// </summary>
        public PJBelegeStuecklistenItem() {
        }
        
        /// <summary>
        /// Assigns only the three key fields and leaves all others unset. Delete relies on this to
        /// build a key-only instance, and Create adds the adapter on top of it.
        /// </summary>
        public PJBelegeStuecklistenItem(int belPosStID, int erfassungstyp, short mandant) {
            this.BelPosStID = belPosStID;
            this.Erfassungstyp = erfassungstyp;
            this.Mandant = mandant;
        }        
        
        /// <summary>
        /// Takes its state from source by calling the base Clone instead of assigning properties
        /// one by one.
        /// </summary>
        public PJBelegeStuecklistenItem(PJBelegeStuecklistenItem source) {
            this.Clone(source);
        }
        
        /// <summary>
        /// First key field, a non-nullable int read through GetInt32. Fetch and Delete pass it
        /// together with Erfassungstyp and Mandant.
        /// </summary>
        public int BelPosStID {
            get {
                return this.GetInt32(BelPosStIDFieldID);
            }
            set {
                this[BelPosStIDFieldID] = value;
            }
        }
        
        /// <summary>
        /// Second key field, sent by Fetch as an int clause parameter.
        /// </summary>
        public int Erfassungstyp {
            get {
                return this.GetInt32(ErfassungstypFieldID);
            }
            set {
                this[ErfassungstypFieldID] = value;
            }
        }
        
        /// <summary>
        /// Third key field, held as a short. PJBelegeStuecklistenSet.Fetch filters on the same
        /// MandantFieldID constant.
        /// </summary>
        public short Mandant {
            get {
                return this.GetInt16(MandantFieldID);
            }
            set {
                this[MandantFieldID] = value;
            }
        }
        
        /// <summary>
        /// The nullable fields start here. The getter uses GetNullableInt32, so the property can
        /// carry null, and assigning null stores null through the indexer.
        /// </summary>
        public Nullable<int> BelPosID {
            get {
                return this.GetNullableInt32(BelPosIDFieldID);
            }
            set {
                this[BelPosIDFieldID] = value;
            }
        }
        
        /// <summary>
        /// Reads the same BelPosID field with GetInt32 and returns a plain int. It has no setter,
        /// so writes go through BelPosID. Both attributes keep it out of binding and designers,
        /// which leaves BelPosID as the bindable form.
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public int BelPosIDValue {
            get {
                return this.GetInt32(BelPosIDFieldID);
            }
        }
        
        /// <summary>
        /// Here BelID is an ordinary nullable field outside the key. In PJBelegeSteuernItem, by
        /// contrast, BelID is a non-nullable key part.
        /// </summary>
        public Nullable<int> BelID {
            get {
                return this.GetNullableInt32(BelIDFieldID);
            }
            set {
                this[BelIDFieldID] = value;
            }
        }
        
        /// <summary>
        /// Same pattern as BelPosIDValue: a read-only int view of BelID for callers that need a
        /// non-nullable value.
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public int BelIDValue {
            get {
                return this.GetInt32(BelIDFieldID);
            }
        }
        
        /// <summary>
        /// A nullable int field. Nothing in this class checks its value against other items.
        /// </summary>
        public Nullable<int> VorPosStID {
            get {
                return this.GetNullableInt32(VorPosStIDFieldID);
            }
            set {
                this[VorPosStIDFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public int VorPosStIDValue {
            get {
                return this.GetInt32(VorPosStIDFieldID);
            }
        }
        
        public Nullable<int> Referenz {
            get {
                return this.GetNullableInt32(ReferenzFieldID);
            }
            set {
                this[ReferenzFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public int ReferenzValue {
            get {
                return this.GetInt32(ReferenzFieldID);
            }
        }
        
        /// <summary>
        /// String fields read the settable property through GetNullableString and the Value variant
        /// through GetString. Because string is already nullable, the two differ only in which
        /// getter reads the field.
        /// </summary>
        public string Artikelnummer {
            get {
                return this.GetNullableString(ArtikelnummerFieldID);
            }
            set {
                this[ArtikelnummerFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public string ArtikelnummerValue {
            get {
                return this.GetString(ArtikelnummerFieldID);
            }
        }
        
        public Nullable<int> AuspraegungID {
            get {
                return this.GetNullableInt32(AuspraegungIDFieldID);
            }
            set {
                this[AuspraegungIDFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public int AuspraegungIDValue {
            get {
                return this.GetInt32(AuspraegungIDFieldID);
            }
        }
        
        /// <summary>
        /// Short-valued fields use GetNullableInt16 and GetInt16. The setter takes
        /// Nullable&lt;short&gt;, so callers holding an int must cast it first.
        /// </summary>
        public Nullable<short> StuecklistenTyp {
            get {
                return this.GetNullableInt16(StuecklistenTypFieldID);
            }
            set {
                this[StuecklistenTypFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public short StuecklistenTypValue {
            get {
                return this.GetInt16(StuecklistenTypFieldID);
            }
        }
        
        public Nullable<short> Nachweispflicht {
            get {
                return this.GetNullableInt16(NachweispflichtFieldID);
            }
            set {
                this[NachweispflichtFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public short NachweispflichtValue {
            get {
                return this.GetInt16(NachweispflichtFieldID);
            }
        }
        
        /// <summary>
        /// The three group strings follow the same pairing. Each is stored on its own, and no
        /// setter here keeps them consistent with one another.
        /// </summary>
        public string Artikelgruppe {
            get {
                return this.GetNullableString(ArtikelgruppeFieldID);
            }
            set {
                this[ArtikelgruppeFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public string ArtikelgruppeValue {
            get {
                return this.GetString(ArtikelgruppeFieldID);
            }
        }
        
        public string Hauptartikelgruppe {
            get {
                return this.GetNullableString(HauptartikelgruppeFieldID);
            }
            set {
                this[HauptartikelgruppeFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public string HauptartikelgruppeValue {
            get {
                return this.GetString(HauptartikelgruppeFieldID);
            }
        }
        
        public string Vaterartikelgruppe {
            get {
                return this.GetNullableString(VaterartikelgruppeFieldID);
            }
            set {
                this[VaterartikelgruppeFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public string VaterartikelgruppeValue {
            get {
                return this.GetString(VaterartikelgruppeFieldID);
            }
        }
        
        public string Bezeichnung1 {
            get {
                return this.GetNullableString(Bezeichnung1FieldID);
            }
            set {
                this[Bezeichnung1FieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public string Bezeichnung1Value {
            get {
                return this.GetString(Bezeichnung1FieldID);
            }
        }
        
        public string Bezeichnung2 {
            get {
                return this.GetNullableString(Bezeichnung2FieldID);
            }
            set {
                this[Bezeichnung2FieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public string Bezeichnung2Value {
            get {
                return this.GetString(Bezeichnung2FieldID);
            }
        }
        
        /// <summary>
        /// Steuercode is a nullable short here, whereas in PJBelegeSteuernItem it is a non-nullable
        /// key part. The two classes do not share this property.
        /// </summary>
        public Nullable<short> Steuercode {
            get {
                return this.GetNullableInt16(SteuercodeFieldID);
            }
            set {
                this[SteuercodeFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public short SteuercodeValue {
            get {
                return this.GetInt16(SteuercodeFieldID);
            }
        }
        
        public Nullable<short> Steuerklasse {
            get {
                return this.GetNullableInt16(SteuerklasseFieldID);
            }
            set {
                this[SteuerklasseFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public short SteuerklasseValue {
            get {
                return this.GetInt16(SteuerklasseFieldID);
            }
        }
        
        public Nullable<short> Erloescode {
            get {
                return this.GetNullableInt16(ErloescodeFieldID);
            }
            set {
                this[ErloescodeFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public short ErloescodeValue {
            get {
                return this.GetInt16(ErloescodeFieldID);
            }
        }
        
        public Nullable<short> Wareneinsatzcode {
            get {
                return this.GetNullableInt16(WareneinsatzcodeFieldID);
            }
            set {
                this[WareneinsatzcodeFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public short WareneinsatzcodeValue {
            get {
                return this.GetInt16(WareneinsatzcodeFieldID);
            }
        }
        
        public Nullable<short> Warenbestandcode {
            get {
                return this.GetNullableInt16(WarenbestandcodeFieldID);
            }
            set {
                this[WarenbestandcodeFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public short WarenbestandcodeValue {
            get {
                return this.GetInt16(WarenbestandcodeFieldID);
            }
        }
        
        /// <summary>
        /// Sachkonto, SachkontoWZ and SachkontoWB each have their own field constant, so setting
        /// one leaves the other two unchanged.
        /// </summary>
        public string Sachkonto {
            get {
                return this.GetNullableString(SachkontoFieldID);
            }
            set {
                this[SachkontoFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public string SachkontoValue {
            get {
                return this.GetString(SachkontoFieldID);
            }
        }
        
        public string SachkontoWZ {
            get {
                return this.GetNullableString(SachkontoWZFieldID);
            }
            set {
                this[SachkontoWZFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public string SachkontoWZValue {
            get {
                return this.GetString(SachkontoWZFieldID);
            }
        }
        
        public string SachkontoWB {
            get {
                return this.GetNullableString(SachkontoWBFieldID);
            }
            set {
                this[SachkontoWBFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public string SachkontoWBValue {
            get {
                return this.GetString(SachkontoWBFieldID);
            }
        }
        
        /// <summary>
        /// Decimal fields read the settable property through GetNullableDecimal and the Value
        /// variant through GetDecimal.
        /// </summary>
        public Nullable<decimal> Einzelpreis {
            get {
                return this.GetNullableDecimal(EinzelpreisFieldID);
            }
            set {
                this[EinzelpreisFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public decimal EinzelpreisValue {
            get {
                return this.GetDecimal(EinzelpreisFieldID);
            }
        }
        
        /// <summary>
        /// Stored as a short, not a bool. Reading goes through Convert.ToBoolean, so any nonzero
        /// stored value reads as true. Writing stores -1 for true and 0 for false. For example, a
        /// row holding 1 reads true, and writing true back stores -1. The getter uses GetInt16, so
        /// this flag has no nullable form.
        /// </summary>
        public bool EinzelpreisManuell {
            get {
                return System.Convert.ToBoolean(this.GetInt16(EinzelpreisManuellFieldID));
            }
            set {
                // True is written as -1. The Lagerplatzzuordnung and MittlererEKManuell setters
                // use the same encoding, so all three flags agree on one stored value.
                if (value) {
                    this[EinzelpreisManuellFieldID] = ((short)(-1));
                }
                else {
                    this[EinzelpreisManuellFieldID] = ((short)(0));
                }
            }
        }
        
        public Nullable<short> EinzelpreisNks {
            get {
                return this.GetNullableInt16(EinzelpreisNksFieldID);
            }
            set {
                this[EinzelpreisNksFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public short EinzelpreisNksValue {
            get {
                return this.GetInt16(EinzelpreisNksFieldID);
            }
        }
        
        /// <summary>
        /// Nothing in this class derives Gesamtpreis from Einzelpreis or the Menge fields. Each of
        /// them is assigned separately.
        /// </summary>
        public Nullable<decimal> Gesamtpreis {
            get {
                return this.GetNullableDecimal(GesamtpreisFieldID);
            }
            set {
                this[GesamtpreisFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public decimal GesamtpreisValue {
            get {
                return this.GetDecimal(GesamtpreisFieldID);
            }
        }
        
        public Nullable<decimal> GesamtpreisInternEW {
            get {
                return this.GetNullableDecimal(GesamtpreisInternEWFieldID);
            }
            set {
                this[GesamtpreisInternEWFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public decimal GesamtpreisInternEWValue {
            get {
                return this.GetDecimal(GesamtpreisInternEWFieldID);
            }
        }
        
        /// <summary>
        /// Pairs by name with the MittlererEKManuell flag below, but setting either one does not
        /// change the other.
        /// </summary>
        public Nullable<decimal> MittlererEK {
            get {
                return this.GetNullableDecimal(MittlererEKFieldID);
            }
            set {
                this[MittlererEKFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public decimal MittlererEKValue {
            get {
                return this.GetDecimal(MittlererEKFieldID);
            }
        }
        
        public Nullable<decimal> Roherloes {
            get {
                return this.GetNullableDecimal(RoherloesFieldID);
            }
            set {
                this[RoherloesFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public decimal RoherloesValue {
            get {
                return this.GetDecimal(RoherloesFieldID);
            }
        }
        
        /// <summary>
        /// MengeFaktor and MengeBasis are separate decimal fields, and no property here computes
        /// one from the other.
        /// </summary>
        public Nullable<decimal> MengeFaktor {
            get {
                return this.GetNullableDecimal(MengeFaktorFieldID);
            }
            set {
                this[MengeFaktorFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public decimal MengeFaktorValue {
            get {
                return this.GetDecimal(MengeFaktorFieldID);
            }
        }
        
        public Nullable<decimal> MengeBasis {
            get {
                return this.GetNullableDecimal(MengeBasisFieldID);
            }
            set {
                this[MengeBasisFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public decimal MengeBasisValue {
            get {
                return this.GetDecimal(MengeBasisFieldID);
            }
        }
        
        /// <summary>
        /// A nullable string field, unlike the numeric Menge fields next to it.
        /// </summary>
        public string MengeBasiseinheit {
            get {
                return this.GetNullableString(MengeBasiseinheitFieldID);
            }
            set {
                this[MengeBasiseinheitFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public string MengeBasiseinheitValue {
            get {
                return this.GetString(MengeBasiseinheitFieldID);
            }
        }
        
        public Nullable<short> MengeBasisNKS {
            get {
                return this.GetNullableInt16(MengeBasisNKSFieldID);
            }
            set {
                this[MengeBasisNKSFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public short MengeBasisNKSValue {
            get {
                return this.GetInt16(MengeBasisNKSFieldID);
            }
        }
        
        /// <summary>
        /// A nullable int, unlike the decimal amounts around it.
        /// </summary>
        public Nullable<int> Preiseinheit {
            get {
                return this.GetNullableInt32(PreiseinheitFieldID);
            }
            set {
                this[PreiseinheitFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public int PreiseinheitValue {
            get {
                return this.GetInt32(PreiseinheitFieldID);
            }
        }
        
        public Nullable<short> Statistikkennzeichen {
            get {
                return this.GetNullableInt16(StatistikkennzeichenFieldID);
            }
            set {
                this[StatistikkennzeichenFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public short StatistikkennzeichenValue {
            get {
                return this.GetInt16(StatistikkennzeichenFieldID);
            }
        }
        
        /// <summary>
        /// Held as a nullable short with a Value pair, not as a bool flag like EinzelpreisManuell.
        /// Callers therefore interpret the number themselves.
        /// </summary>
        public Nullable<short> Chargenpflicht {
            get {
                return this.GetNullableInt16(ChargenpflichtFieldID);
            }
            set {
                this[ChargenpflichtFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public short ChargenpflichtValue {
            get {
                return this.GetInt16(ChargenpflichtFieldID);
            }
        }
        
        public Nullable<decimal> Einzelgewicht {
            get {
                return this.GetNullableDecimal(EinzelgewichtFieldID);
            }
            set {
                this[EinzelgewichtFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public decimal EinzelgewichtValue {
            get {
                return this.GetDecimal(EinzelgewichtFieldID);
            }
        }
        
        public Nullable<int> Sortierung {
            get {
                return this.GetNullableInt32(SortierungFieldID);
            }
            set {
                this[SortierungFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public int SortierungValue {
            get {
                return this.GetInt32(SortierungFieldID);
            }
        }
        
        public Nullable<short> Artikelart {
            get {
                return this.GetNullableInt16(ArtikelartFieldID);
            }
            set {
                this[ArtikelartFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public short ArtikelartValue {
            get {
                return this.GetInt16(ArtikelartFieldID);
            }
        }
        
        public string RessourcenRef {
            get {
                return this.GetNullableString(RessourcenRefFieldID);
            }
            set {
                this[RessourcenRefFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public string RessourcenRefValue {
            get {
                return this.GetString(RessourcenRefFieldID);
            }
        }
        
        /// <summary>
        /// Same short-backed encoding as EinzelpreisManuell: a nonzero value reads as true, true
        /// writes -1 and false writes 0.
        /// </summary>
        public bool Lagerplatzzuordnung {
            get {
                return System.Convert.ToBoolean(this.GetInt16(LagerplatzzuordnungFieldID));
            }
            set {
                if (value) {
                    this[LagerplatzzuordnungFieldID] = ((short)(-1));
                }
                else {
                    this[LagerplatzzuordnungFieldID] = ((short)(0));
                }
            }
        }
        
        /// <summary>
        /// A nullable int field that has a Value pair like the others. The class itself does not
        /// read or change it during Fetch or Delete.
        /// </summary>
        public Nullable<int> SaveStatus {
            get {
                return this.GetNullableInt32(SaveStatusFieldID);
            }
            set {
                this[SaveStatusFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public int SaveStatusValue {
            get {
                return this.GetInt32(SaveStatusFieldID);
            }
        }
        
        public Nullable<int> ProjektEKBelPosID {
            get {
                return this.GetNullableInt32(ProjektEKBelPosIDFieldID);
            }
            set {
                this[ProjektEKBelPosIDFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public int ProjektEKBelPosIDValue {
            get {
                return this.GetInt32(ProjektEKBelPosIDFieldID);
            }
        }
        
        /// <summary>
        /// Third short-backed flag. It reads through Convert.ToBoolean and writes -1 or 0, exactly
        /// like the other two flags.
        /// </summary>
        public bool MittlererEKManuell {
            get {
                return System.Convert.ToBoolean(this.GetInt16(MittlererEKManuellFieldID));
            }
            set {
                if (value) {
                    this[MittlererEKManuellFieldID] = ((short)(-1));
                }
                else {
                    this[MittlererEKManuellFieldID] = ((short)(0));
                }
            }
        }
        
        /// <summary>
        /// The last decimal pair, following the same GetNullableDecimal and GetDecimal split.
        /// </summary>
        public Nullable<decimal> Einzeleigenmasse {
            get {
                return this.GetNullableDecimal(EinzeleigenmasseFieldID);
            }
            set {
                this[EinzeleigenmasseFieldID] = value;
            }
        }
        
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public decimal EinzeleigenmasseValue {
            get {
                return this.GetDecimal(EinzeleigenmasseFieldID);
            }
        }
        
        /// <summary>
        /// Raw bytes from GetBytes, with a setter but hidden from binding and designers. It has no
        /// Value variant.
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public byte[] Timestamp {
            get {
                return this.GetBytes(TimestampFieldID);
            }
            set {
                this[TimestampFieldID] = value;
            }
        }
        /// <summary>
        /// Returns this class's own type, matching what PJBelegeStuecklistenSet.EntityType reports.
        /// </summary>
        public override Type EntityType {
            get {
                return typeof(PJBelegeStuecklistenItem);
            }
        }
        
        /// <summary>
        /// Builds a key-only item like the key constructor and also attaches adapter through the
        /// Adapter initializer. This method neither fetches nor stores anything.
        /// </summary>
        public static PJBelegeStuecklistenItem Create(IEntityAdapter adapter, int belPosStID, int erfassungstyp, short mandant) {
            return new PJBelegeStuecklistenItem(belPosStID, erfassungstyp, mandant) { Adapter = adapter };
        }
        /// <summary>
        /// Defaults uncommittedSnapshot to false and forwards to the overload that builds the
        /// parameters.
        /// </summary>
        public static PJBelegeStuecklistenItem Fetch(IEntityAdapter adapter, int belPosStID, int erfassungstyp, short mandant) {
            return PJBelegeStuecklistenItem.Fetch(adapter, belPosStID, erfassungstyp, mandant, false);
        }
        
        /// <summary>
        /// Adds one clause parameter per key field, named by the FieldID constants, and sets
        /// UncommittedSnapshot before handing the list to the adapter overload.
        /// </summary>
        public static PJBelegeStuecklistenItem Fetch(IEntityAdapter adapter, int belPosStID, int erfassungstyp, short mandant, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(BelPosStIDFieldID, belPosStID);
            parameters.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return PJBelegeStuecklistenItem.Fetch(adapter, parameters);
        }
        
        /// <summary>
        /// Whatever adapter.Fetch returns, including for a query with no match, is passed through
        /// unchanged.
        /// </summary>
        public static PJBelegeStuecklistenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<PJBelegeStuecklistenItem>(parameters);
        }
        /// <summary>
        /// Builds a key-only item without attaching adapter and passes it straight to
        /// adapter.TryDelete. It returns only the IsSucceeded flag, so callers learn whether the
        /// delete worked but not why it failed. Non-key fields such as Timestamp stay unset on the
        /// instance sent.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int belPosStID, int erfassungstyp, short mandant) {
            PJBelegeStuecklistenItem entity = new PJBelegeStuecklistenItem(belPosStID, erfassungstyp, mandant);
            return adapter.TryDelete(entity).IsSucceeded;
        }
        
        /// <summary>
        /// The override body is empty, so childEntity causes no change to this item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {
        }
    }
}
