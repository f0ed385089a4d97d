using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using System;
using System.ComponentModel;
using System.Data;
using System.Text;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
    /// Record of one material or resource consumption entry against a project, addressed by the
    /// single integer key ID; properties read and write the underlying field store by the name
    /// constants below.
    /// </summary>
    [Serializable]
    public class TempNakaErfassungItem : EntityItem {
        #region Public Constants
        /// <summary>
        /// These constants are the field names used both for property storage and for query
        /// clauses, so renaming one changes which field every getter, setter and Fetch call
        /// addresses.
        /// </summary>
        public const string IDFieldID = "ID";
        public const string ConnIDFieldID = "ConnID";
        public const string ErfassungsdatumFieldID = "Erfassungsdatum";
        public const string VerbrauchsdatumFieldID = "Verbrauchsdatum";
        public const string BearbeiterFieldID = "Bearbeiter";
        public const string ProjektnummerFieldID = "Projektnummer";
        public const string ProjektmatchcodeFieldID = "Projektmatchcode";
        public const string IstStckElementFieldID = "IstStckElement";
        public const string ArtikelartFieldID = "Artikelart";
        public const string StuecklistentypFieldID = "Stuecklistentyp";
        public const string ArtikelnummerFieldID = "Artikelnummer";
        public const string AuspraegungIDFieldID = "AuspraegungID";
        public const string ArtikelmatchcodeFieldID = "Artikelmatchcode";
        public const string RessourceFieldID = "Ressource";
        public const string MitarbeiterFieldID = "Mitarbeiter";
        public const string MengeFieldID = "Menge";
        public const string MengeneinheitFieldID = "Mengeneinheit";
        public const string StatusFieldID = "Status";
        public const string VerknuepfungFieldID = "Verknuepfung";
        public const string VorPosIDFieldID = "VorPosID";
        public const string TimestampFieldID = "Timestamp";
        #endregion


        #region Constructors
        /// <summary>Initializes a new instance of the <see cref="TempNakaErfassungItem"/> class.</summary>
        public TempNakaErfassungItem() {
        }

        /// <summary>Initializes a new instance of the <see cref="TempNakaErfassungItem"/> class by providing a source object for cloning.</summary>
        public TempNakaErfassungItem(TempNakaErfassungItem source) {
            // Copies the field values of the source into this instance through the base class; the
            // adapter reference is not set here by this code, so a cloned item needs one assigned
            // before data-store calls.
            base.Clone(source);
        }
        #endregion


        #region Public Properties
        /// <summary>Gets or sets the value of the ID property.</summary>
        public Int32 ID {
            get { return (Int32)this.GetInt32(IDFieldID); }
            set { this[IDFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the ConnID property.</summary>
        public Int32 ConnID {
            get { return (Int32)this.GetInt32(ConnIDFieldID); }
            set { this[ConnIDFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the Erfassungsdatum property.</summary>
        public DateTime? Erfassungsdatum {
            // The nullable getter returns null for an unset field, while ErfassungsdatumValue
            // reads the same field as a plain DateTime; callers that cannot accept null use the
            // Value form.
            get { return (DateTime?)this.GetNullableDateTime(ErfassungsdatumFieldID); }
            set { this[ErfassungsdatumFieldID] = value; }
        }

        /// <summary>Gets the value of the Erfassungsdatum property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public DateTime ErfassungsdatumValue {
            get { return (DateTime)this.GetDateTime(ErfassungsdatumFieldID); }
        }

        /// <summary>Gets or sets the value of the Verbrauchsdatum property.</summary>
        public DateTime? Verbrauchsdatum {
            get { return (DateTime?)this.GetNullableDateTime(VerbrauchsdatumFieldID); }
            set { this[VerbrauchsdatumFieldID] = value; }
        }

        /// <summary>Gets the value of the Verbrauchsdatum property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public DateTime VerbrauchsdatumValue {
            get { return (DateTime)this.GetDateTime(VerbrauchsdatumFieldID); }
        }

        /// <summary>Gets or sets the value of the Bearbeiter property.</summary>
        public String Bearbeiter {
            // Bearbeiter and the other nullable strings come in pairs: this getter keeps null, the
            // matching Value getter reads through GetString instead.
            get { return (String)this.GetNullableString(BearbeiterFieldID); }
            set { this[BearbeiterFieldID] = value; }
        }

        /// <summary>Gets the value of the Bearbeiter property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String BearbeiterValue {
            get { return (String)this.GetString(BearbeiterFieldID); }
        }

        /// <summary>Gets or sets the value of the Projektnummer property.</summary>
        public String Projektnummer {
            // Projektnummer has no Value twin and is read with GetString, unlike the nullable
            // strings around it.
            get { return (String)this.GetString(ProjektnummerFieldID); }
            set { this[ProjektnummerFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the Projektmatchcode property.</summary>
        public String Projektmatchcode {
            get { return (String)this.GetNullableString(ProjektmatchcodeFieldID); }
            set { this[ProjektmatchcodeFieldID] = value; }
        }

        /// <summary>Gets the value of the Projektmatchcode property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String ProjektmatchcodeValue {
            get { return (String)this.GetString(ProjektmatchcodeFieldID); }
        }

        /// <summary>Gets or sets the value of the IstStckElement property.</summary>
        public Boolean IstStckElement {
            // Any nonzero stored Int16 reads as true here, so both -1 and 1 count as set.
            get { return Convert.ToBoolean(this.GetInt16(IstStckElementFieldID)); }
            set {
                // True is written as -1 rather than 1, matching the flag convention of the stored
                // field; the getter accepts either, but other readers of the field may compare
                // against -1.
                if (value) {
                    this[IstStckElementFieldID] = (Int16)(-1);
                } else {
                    this[IstStckElementFieldID] = (Int16)(0);
                }
            }
        }

        /// <summary>Gets or sets the value of the Artikelart property.</summary>
        public Int16? Artikelart {
            get { return (Int16?)this.GetNullableInt16(ArtikelartFieldID); }
            set { this[ArtikelartFieldID] = value; }
        }

        /// <summary>Gets the value of the Artikelart property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public Int16 ArtikelartValue {
            get { return (Int16)this.GetInt16(ArtikelartFieldID); }
        }

        /// <summary>Gets or sets the value of the Stuecklistentyp property.</summary>
        public Int16? Stuecklistentyp {
            get { return (Int16?)this.GetNullableInt16(StuecklistentypFieldID); }
            set { this[StuecklistentypFieldID] = value; }
        }

        /// <summary>Gets the value of the Stuecklistentyp property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public Int16 StuecklistentypValue {
            get { return (Int16)this.GetInt16(StuecklistentypFieldID); }
        }

        /// <summary>Gets or sets the value of the Artikelnummer property.</summary>
        public String Artikelnummer {
            get { return (String)this.GetString(ArtikelnummerFieldID); }
            set { this[ArtikelnummerFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the AuspraegungID property.</summary>
        public Int32 AuspraegungID {
            // AuspraegungID is a non-nullable Int32 here, unlike the nullable AuspraegungId on the
            // production order record.
            get { return (Int32)this.GetInt32(AuspraegungIDFieldID); }
            set { this[AuspraegungIDFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the Artikelmatchcode property.</summary>
        public String Artikelmatchcode {
            get { return (String)this.GetNullableString(ArtikelmatchcodeFieldID); }
            set { this[ArtikelmatchcodeFieldID] = value; }
        }

        /// <summary>Gets the value of the Artikelmatchcode property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String ArtikelmatchcodeValue {
            get { return (String)this.GetString(ArtikelmatchcodeFieldID); }
        }

        /// <summary>Gets or sets the value of the Ressource property.</summary>
        public String Ressource {
            get { return (String)this.GetNullableString(RessourceFieldID); }
            set { this[RessourceFieldID] = value; }
        }

        /// <summary>Gets the value of the Ressource property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String RessourceValue {
            get { return (String)this.GetString(RessourceFieldID); }
        }

        /// <summary>Gets or sets the value of the Mitarbeiter property.</summary>
        public String Mitarbeiter {
            get { return (String)this.GetNullableString(MitarbeiterFieldID); }
            set { this[MitarbeiterFieldID] = value; }
        }

        /// <summary>Gets the value of the Mitarbeiter property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String MitarbeiterValue {
            get { return (String)this.GetString(MitarbeiterFieldID); }
        }

        /// <summary>Gets or sets the value of the Menge property.</summary>
        public Decimal Menge {
            // Menge is non-nullable; an unset quantity is read through GetDecimal, not returned as
            // null.
            get { return (Decimal)this.GetDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the Mengeneinheit property.</summary>
        public String Mengeneinheit {
            get { return (String)this.GetNullableString(MengeneinheitFieldID); }
            set { this[MengeneinheitFieldID] = value; }
        }

        /// <summary>Gets the value of the Mengeneinheit property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String MengeneinheitValue {
            get { return (String)this.GetString(MengeneinheitFieldID); }
        }

        /// <summary>Gets or sets the value of the Status property.</summary>
        public String Status {
            get { return (String)this.GetNullableString(StatusFieldID); }
            set { this[StatusFieldID] = value; }
        }

        /// <summary>Gets the value of the Status property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String StatusValue {
            get { return (String)this.GetString(StatusFieldID); }
        }

        /// <summary>Gets or sets the value of the Verknuepfung property.</summary>
        public String Verknuepfung {
            get { return (String)this.GetNullableString(VerknuepfungFieldID); }
            set { this[VerknuepfungFieldID] = value; }
        }

        /// <summary>Gets the value of the Verknuepfung property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String VerknuepfungValue {
            get { return (String)this.GetString(VerknuepfungFieldID); }
        }

        /// <summary>Gets or sets the value of the VorPosID property.</summary>
        public Int32? VorPosID {
            // VorPosID is nullable; VorPosIDValue reads the same field as a plain Int32 for
            // callers that need a number.
            get { return (Int32?)this.GetNullableInt32(VorPosIDFieldID); }
            set { this[VorPosIDFieldID] = value; }
        }

        /// <summary>Gets the value of the VorPosID property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public Int32 VorPosIDValue {
            get { return (Int32)this.GetInt32(VorPosIDFieldID); }
        }

        /// <summary>Returns Type of the <see cref="TempNakaErfassungItem"/></summary>
        public override Type EntityType {
            get { return typeof(TempNakaErfassungItem); }
        }

        /// <summary>Gets or sets the value of the Timestamp property.</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public Byte[] Timestamp {
            // The byte array is the record version stamp; it is hidden from binding and kept
            // alongside the data so a later write can carry the version it was read with.
            get { return (Byte[])this.GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        #endregion
        

        #region Public Static Methods: Create, Fetch, FetchByAdapter, Delete
        /// <summary>Creates an item entity by setting a reference to the adapter object</summary>
        public static TempNakaErfassungItem Create(IEntityAdapter adapter) {
            // Only the adapter is attached; ID stays unset, so the caller fills in the key before
            // saving.
            TempNakaErfassungItem entity = new TempNakaErfassungItem();
            entity.Adapter = adapter;
            return entity;
        }

        /// <summary>Returns an Item entity object by identifying record by unique key</summary>
        public static TempNakaErfassungItem Fetch(IEntityAdapter adapter, Int32 iD) {
            // Defaults to a committed read; pass true to the overload below for an uncommitted
            // snapshot.
            return TempNakaErfassungItem.Fetch(adapter, iD, false);
        }

        /// <summary>Returns an Item entity object for uncommitted read</summary>
        public static TempNakaErfassungItem Fetch(IEntityAdapter adapter, Int32 iD, Boolean uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // ID is the only clause, so at most one record matches.
            parameters.AddClauseParameter(IDFieldID, iD);
            return TempNakaErfassungItem.Fetch(adapter, parameters);
        }

        /// <summary>Returns an Item entity object by setting QueryParameters</summary>
        /// <remarks>returns NULL if no record found.</remarks>
        public static TempNakaErfassungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // Returns null when no record matches the parameters, as the remarks state; callers
            // must check before use.
            return adapter.Fetch<TempNakaErfassungItem>(parameters);
        }

        /// <summary>Deletes Entity from the Data Store based on unique key</summary>
        public static Boolean Delete(IEntityAdapter adapter, Int32 iD) {
            // A bare item carrying only ID is enough to identify the row; no other field is loaded
            // or needed for the delete.
            TempNakaErfassungItem entity = new TempNakaErfassungItem();
            entity.ID = iD;
            // Returns false instead of throwing when the delete does not succeed, including when
            // no row has that ID.
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion


        #region Protected Methods
        /// <summary>Updates the specified constrained child entity</summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {
        }
        #endregion

    }

    /// <summary>
    /// Collection of consumption records loaded in one query; items are looked up in memory by ID.
    /// </summary>
    [Serializable]
    public class TempNakaErfassungSet : EntitySet<TempNakaErfassungItem> {
        #region Constructors
        /// <summary>Initializes a new instance of the TempNakaErfassungSetEntity class</summary>
        public TempNakaErfassungSet() { }
        #endregion
        

        #region Public Properties
        /// <summary>Returns Type of the EntityItem</summary>
        public override Type EntityType {
            get { return typeof(TempNakaErfassungItem); }
        }
        #endregion
        

        #region Public Static Methods: Fetch, FetchByAdapter
        /// <summary>Returns an Entity object by querying all records</summary>
        public static TempNakaErfassungSet Fetch(IEntityAdapter adapter) {
            // With no parameters and a committed read, this loads every record of the table.
            return TempNakaErfassungSet.Fetch(adapter, false);
        }

        /// <summary>Returns an Entity object by querying all records</summary>
        public static TempNakaErfassungSet Fetch(IEntityAdapter adapter, Boolean uncommittedSnapshot) {
            // Parameters without any clause mean the query has no filter, so all records are
            // loaded.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return TempNakaErfassungSet.Fetch(adapter, parameters);
        }

        /// <summary>Returns an Entity object by setting QueryParameters</summary>
        public static TempNakaErfassungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // The adapter result is cast to this set type; the cast depends on the adapter
            // returning this type for the generic argument.
            return (TempNakaErfassungSet)adapter.Fetch<TempNakaErfassungSet>(parameters);
        }
        #endregion


        #region Public Methods: FindItem
        /// <summary>Returns ItemEntity by matching primary properties</summary>
        /// <remarks>Returns NULL if not found.</remarks>
        public TempNakaErfassungItem FindItem(Int32 iD) {
            // Searches only the items already loaded into this set, not the data store; returns
            // null when no item has that ID.
            return this.FindFirst(TempNakaErfassungItem.IDFieldID, iD);
        }
        #endregion

    }

}
