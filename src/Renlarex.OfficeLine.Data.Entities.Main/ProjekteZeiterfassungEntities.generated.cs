using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region ProjekteZeiterfassungItem
    
    /// <summary>
    /// Represents a ProjekteZeiterfassungItem business object that can be directly bound to a 
    /// UI control.
    /// </summary>
    [Serializable]
    public class ProjekteZeiterfassungItem : EntityItem
    {
        #region FieldID constants

        /// <summary>
        /// FieldID for the 'ID' field
        /// </summary>
        public const string IDFieldID = "ID";

        /// <summary>
        /// FieldID for the 'Mandant' field
        /// </summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>
        /// FieldID for the 'Projektnummer' field
        /// </summary>
        public const string ProjektnummerFieldID = "Projektnummer";

        /// <summary>
        /// FieldID for the 'SchrittID' field
        /// </summary>
        public const string SchrittIDFieldID = "SchrittID";

        /// <summary>
        /// FieldID for the 'Mitarbeiternummer' field
        /// </summary>
        public const string MitarbeiternummerFieldID = "Mitarbeiternummer";

        /// <summary>
        /// FieldID for the 'Datum' field
        /// </summary>
        public const string DatumFieldID = "Datum";

        /// <summary>
        /// FieldID for the 'ZeitVon' field
        /// </summary>
        public const string ZeitVonFieldID = "ZeitVon";

        /// <summary>
        /// FieldID for the 'ZeitBis' field
        /// </summary>
        public const string ZeitBisFieldID = "ZeitBis";

        /// <summary>
        /// FieldID for the 'Stunden' field
        /// </summary>
        public const string StundenFieldID = "Stunden";

        /// <summary>
        /// FieldID for the 'Stundensatz' field
        /// </summary>
        public const string StundensatzFieldID = "Stundensatz";

        /// <summary>
        /// FieldID for the 'DatumErstellt' field
        /// </summary>
        public const string DatumErstelltFieldID = "DatumErstellt";

        /// <summary>
        /// FieldID for the 'BenutzerErstellt' field
        /// </summary>
        public const string BenutzerErstelltFieldID = "BenutzerErstellt";

        /// <summary>
        /// FieldID for the 'DatumGeaendert' field
        /// </summary>
        public const string DatumGeaendertFieldID = "DatumGeaendert";

        /// <summary>
        /// FieldID for the 'BenutzerGeaendert' field
        /// </summary>
        public const string BenutzerGeaendertFieldID = "BenutzerGeaendert";

        /// <summary>
        /// FieldID for the 'Key1Extern' field
        /// </summary>
        public const string Key1ExternFieldID = "Key1Extern";

        /// <summary>
        /// FieldID for the 'Key2Extern' field
        /// </summary>
        public const string Key2ExternFieldID = "Key2Extern";

        /// <summary>
        /// FieldID for the 'Key3Extern' field
        /// </summary>
        public const string Key3ExternFieldID = "Key3Extern";

        /// <summary>
        /// FieldID for the 'Key4Extern' field
        /// </summary>
        public const string Key4ExternFieldID = "Key4Extern";

        /// <summary>
        /// FieldID for the 'Memo' field
        /// </summary>
        public const string MemoFieldID = "Memo";

        /// <summary>
        /// FieldID for the 'Timestamp' field
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion

        #region Constructors

        /// <summary>
        /// Default constructor
        /// </summary>
        public ProjekteZeiterfassungItem()
        {
        }

        /// <summary>
        /// Creates a new instance of the ProjekteZeiterfassungItem class.
        /// </summary>
        public ProjekteZeiterfassungItem(int iD, short mandant)
        {
            // The pair of ID and Mandant is the key used by Fetch, FindItem and Delete, so both
            // must be set before the item can address a stored row.
            this.ID = iD;
            // Mandant is part of every key and filter in this file; leaving it at its default
            // would address another Mandant's rows.
            this.Mandant = mandant;
        }

        /// <summary>
        /// Creates a new instance of the ProjekteZeiterfassungItem class by cloning the given source.
        /// </summary>
        /// <param name="source">An ProjekteZeiterfassungItem object.</param>
        public ProjekteZeiterfassungItem(ProjekteZeiterfassungItem source)
        {
            // Clone copies every field value from the source, including ID and Timestamp, so the
            // next line has to run after it rather than before.
            this.Clone(source);
            // Resetting ID after the clone keeps the copy from carrying the source's key, so it is
            // not taken for the source row. Mandant and every other copied field are kept as they
            // are.
            this.ID = 0;
        }
        #endregion

        #region Public properties
        /// <summary>
        /// Gets/sets the value of the 'ID' field.
        /// </summary>
        public System.Int32 ID
        {
            // ID is not nullable here, so an unset field is read through GetInt32 rather than
            // GetNullableInt32, unlike the optional fields below.
            get { return this.GetInt32(IDFieldID) ; }
            set { this[IDFieldID] = value ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Mandant' field.
        /// </summary>
        public System.Int16 Mandant
        {
            get { return this.GetInt16(MandantFieldID) ; }
            set { this[MandantFieldID] = value ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Projektnummer' field.
        /// </summary>
        public System.String Projektnummer
        {
            get { return this.GetString(ProjektnummerFieldID) ; }
            set { this[ProjektnummerFieldID] = value ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'SchrittID' field.
        /// </summary>
        public System.Int32 ? SchrittID
        {
            // SchrittID is optional; null means no value and is kept distinct from zero, which
            // SchrittIDValue cannot show.
            get { return this.GetNullableInt32(SchrittIDFieldID) ; }
            set { this[SchrittIDFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.Int32 SchrittIDValue
        {
            // This non-nullable twin exists for controls that cannot bind to Nullable<int>; it has
            // no setter, so binding through it is read-only and writes go through SchrittID.
            get { return this.GetInt32(SchrittIDFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Mitarbeiternummer' field.
        /// </summary>
        public System.String Mitarbeiternummer
        {
            get { return this.GetString(MitarbeiternummerFieldID) ; }
            set { this[MitarbeiternummerFieldID] = value ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Datum' field.
        /// </summary>
        public System.DateTime ? Datum
        {
            // Datum, ZeitVon and ZeitBis are stored as separate nullable values; nothing in this
            // class checks that ZeitVon lies before ZeitBis or that Stunden matches the span
            // between them.
            get { return this.GetNullableDateTime(DatumFieldID) ; }
            set { this[DatumFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.DateTime DatumValue
        {
            // Like the other Value properties, this reads the same field through the non-nullable
            // getter, so the result for a null field depends on GetDateTime rather than on this
            // class.
            get { return this.GetDateTime(DatumFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'ZeitVon' field.
        /// </summary>
        public System.DateTime ? ZeitVon
        {
            get { return this.GetNullableDateTime(ZeitVonFieldID) ; }
            set { this[ZeitVonFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.DateTime ZeitVonValue
        {
            get { return this.GetDateTime(ZeitVonFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'ZeitBis' field.
        /// </summary>
        public System.DateTime ? ZeitBis
        {
            get { return this.GetNullableDateTime(ZeitBisFieldID) ; }
            set { this[ZeitBisFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.DateTime ZeitBisValue
        {
            get { return this.GetDateTime(ZeitBisFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Stunden' field.
        /// </summary>
        public System.Decimal ? Stunden
        {
            // Stunden and Stundensatz are independent nullable decimals; no amount is derived from
            // them in this class.
            get { return this.GetNullableDecimal(StundenFieldID) ; }
            set { this[StundenFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.Decimal StundenValue
        {
            get { return this.GetDecimal(StundenFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Stundensatz' field.
        /// </summary>
        public System.Decimal ? Stundensatz
        {
            get { return this.GetNullableDecimal(StundensatzFieldID) ; }
            set { this[StundensatzFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.Decimal StundensatzValue
        {
            get { return this.GetDecimal(StundensatzFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'DatumErstellt' field.
        /// </summary>
        public System.DateTime ? DatumErstellt
        {
            get { return this.GetNullableDateTime(DatumErstelltFieldID) ; }
            set { this[DatumErstelltFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.DateTime DatumErstelltValue
        {
            get { return this.GetDateTime(DatumErstelltFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'BenutzerErstellt' field.
        /// </summary>
        public System.String BenutzerErstellt
        {
            // The audit fields are plain settable properties; nothing in this class fills them in
            // on save.
            get { return this.GetNullableString(BenutzerErstelltFieldID) ; }
            set { this[BenutzerErstelltFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.String BenutzerErstelltValue
        {
            // The string Value twins use GetString while the main property uses GetNullableString,
            // so the two can differ only for a field that holds no value.
            get { return this.GetString(BenutzerErstelltFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'DatumGeaendert' field.
        /// </summary>
        public System.DateTime ? DatumGeaendert
        {
            get { return this.GetNullableDateTime(DatumGeaendertFieldID) ; }
            set { this[DatumGeaendertFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.DateTime DatumGeaendertValue
        {
            get { return this.GetDateTime(DatumGeaendertFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'BenutzerGeaendert' field.
        /// </summary>
        public System.String BenutzerGeaendert
        {
            get { return this.GetNullableString(BenutzerGeaendertFieldID) ; }
            set { this[BenutzerGeaendertFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.String BenutzerGeaendertValue
        {
            get { return this.GetString(BenutzerGeaendertFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Key1Extern' field.
        /// </summary>
        public System.String Key1Extern
        {
            get { return this.GetNullableString(Key1ExternFieldID) ; }
            set { this[Key1ExternFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.String Key1ExternValue
        {
            get { return this.GetString(Key1ExternFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Key2Extern' field.
        /// </summary>
        public System.String Key2Extern
        {
            get { return this.GetNullableString(Key2ExternFieldID) ; }
            set { this[Key2ExternFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.String Key2ExternValue
        {
            get { return this.GetString(Key2ExternFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Key3Extern' field.
        /// </summary>
        public System.String Key3Extern
        {
            get { return this.GetNullableString(Key3ExternFieldID) ; }
            set { this[Key3ExternFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.String Key3ExternValue
        {
            get { return this.GetString(Key3ExternFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Key4Extern' field.
        /// </summary>
        public System.String Key4Extern
        {
            get { return this.GetNullableString(Key4ExternFieldID) ; }
            set { this[Key4ExternFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.String Key4ExternValue
        {
            get { return this.GetString(Key4ExternFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Memo' field.
        /// </summary>
        public System.String Memo
        {
            get { return this.GetNullableString(MemoFieldID) ; }
            set { this[MemoFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.String MemoValue
        {
            get { return this.GetString(MemoFieldID) ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.Byte[] Timestamp
        {
            // Timestamp is hidden from binding and the property grid; it is carried along with the
            // other fields and can be read or set directly.
            get { return this.GetBytes(TimestampFieldID) ; }
            set { this[TimestampFieldID] = value ; }
        }
		
        /// <summary>
        /// Returns the type of <see cref="Renlarex.OfficeLine.Data.EntityItem"/> that this class is. 
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(ProjekteZeiterfassungItem) ; }
        }
        #endregion

        #region Factory methods
        /// <summary>
        /// Creates a new instance of the ProjekteZeiterfassungItem class.
        /// </summary>
        public static ProjekteZeiterfassungItem Create(IEntityAdapter adapter
                                             , System.Int32 iD
                                             , System.Int16 mandant)
        {
            // The object initializer attaches the adapter after the key is set, so the new item
            // can later be saved or deleted through it; a plain constructor call leaves Adapter
            // unset.
            return new ProjekteZeiterfassungItem(iD
                                          , mandant)
			            { Adapter = adapter } ;
        }
        #endregion

        #region Static Fetch methods
        /// <summary>
        /// Fetches the ProjekteZeiterfassungItem record as an ProjekteZeiterfassungItem object.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="iD">Value for item's ID property.</param>
        /// <param name="mandant">Value for item's Mandant property.</param>
        /// <returns>ProjekteZeiterfassungItem</returns>
        public static ProjekteZeiterfassungItem Fetch(IEntityAdapter adapter
                                            , System.Int32 iD
                                            , System.Int16 mandant)
        {
            // The three-argument overload always reads with uncommittedSnapshot set to false.
            return Fetch(adapter
                , iD
                , mandant
                , false);
        }

        /// <summary>
        /// Fetches the ProjekteZeiterfassungItem record as an ProjekteZeiterfassungItem object.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="iD">Value for item's ID property.</param>
        /// <param name="mandant">Value for item's Mandant property.</param>
        /// <param name="uncommittedSnapshot">True for uncommitted, false otherwise.</param>
        /// <returns>ProjekteZeiterfassungItem</returns>
        public static ProjekteZeiterfassungItem Fetch(IEntityAdapter adapter
                                            , System.Int32 iD
                                            , System.Int16 mandant
                                            , bool uncommittedSnapshot)
        {
            // The clause parameters below are equality filters on the full key, so at most the row
            // with that ID and Mandant is meant to match.
            QueryParameterList qpl = new QueryParameterList();
            // Set before the clauses are added; it only selects the snapshot mode for this query
            // and does not change which rows match.
            qpl.UncommittedSnapshot = uncommittedSnapshot;


            qpl.AddClauseParameter(IDFieldID, iD);

            qpl.AddClauseParameter(MandantFieldID, mandant);


            return Fetch(adapter, qpl);
        }
        
        /// <summary>
        /// Fetches the ProjekteZeiterfassungItem record as an ProjekteZeiterfassungItem object.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="parameters">
        /// A query parameter collection filter (does not include the 'WHERE' keyword).
        /// </param>
        /// <returns>ProjekteZeiterfassungItem</returns>
        public static ProjekteZeiterfassungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // What is returned when no row matches is decided by adapter.Fetch, not here.
            return adapter.Fetch<ProjekteZeiterfassungItem>(parameters) ;
        }
        #endregion

        #region Delete methods
        /// <summary>
        /// Attempts to delete the ProjekteZeiterfassungItem record that directly corresponds to the given primary keyvalues.  Returns
        /// true if the record was deleted, false if the record did not exist.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, System.Int32 iD, System.Int16 mandant)
        {
            // Only the key fields are set on this temporary item; nothing is loaded first, so the
            // delete runs without a round trip to read the row.
            ProjekteZeiterfassungItem target = new ProjekteZeiterfassungItem(iD, mandant);

            // TryDelete reports the outcome instead of the method throwing; only IsSucceeded is
            // passed on, so the reason for a false result is lost to the caller.
            return adapter.TryDelete(target).IsSucceeded;
        }
        #endregion

        #region Parent/Child methods
        /// <summary>
        /// Instructs child entities to update any of their properties that would be 
        /// constrained by a change in the value of this parent entity.
        /// </summary>
        /// <param name="childEntity">The child entity to update.</param>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion
    }
    #endregion

    #region ProjekteZeiterfassungSet
    
    /// <summary>
    /// Represents a collection of ProjekteZeiterfassungItem business objects that can be directly 
    /// bound to a UI control.
    /// </summary>
    [global::System.Serializable]
    public class ProjekteZeiterfassungSet : EntitySet<ProjekteZeiterfassungItem>
    {
        #region Constructors

        /// <summary>
        /// Default constructor
        /// </summary>
        public ProjekteZeiterfassungSet()
        {
        }
        #endregion
        #region Public properties
        /// <summary>
        /// Returns the type of <see cref="Renlarex.OfficeLine.Data.EntityItem"/> that this class 
        /// contains in its collection. 
        /// </summary>
        public override Type EntityType
        {
            // EntitySet uses this to know which item type it holds.
            get { return typeof(ProjekteZeiterfassungItem) ; }
        }
        #endregion

        #region Static Fetch methods
        /// <summary>
        /// Fetches a collection of ProjekteZeiterfassungItems.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="mandant">Value for the item's Mandant property.</param>
        /// <returns>ProjekteZeiterfassungSet</returns>
        public static ProjekteZeiterfassungSet Fetch(IEntityAdapter adapter
                                             , System.Int16 mandant)
        {
            // This convenience overload reads with uncommittedSnapshot set to false and returns
            // every booking of the given Mandant, with no further filter.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Fetches a collection of ProjekteZeiterfassungItems.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="mandant">Value for the item's Mandant property.</param>
        /// <param name="uncommittedSnapshot">True for uncommitted, false otherwise.</param>
        /// <returns>ProjekteZeiterfassungSet</returns>
        public static ProjekteZeiterfassungSet Fetch(IEntityAdapter adapter
                                             , System.Int16 mandant
                                             , bool uncommittedSnapshot)
        {
            QueryParameterList qpl = new QueryParameterList();
            qpl.UncommittedSnapshot = uncommittedSnapshot;


            // The Mandant field constant is taken from the item class so the set and the item
            // always filter on the same field name.
            qpl.AddClauseParameter(ProjekteZeiterfassungItem.MandantFieldID, mandant);


            return Fetch(adapter, qpl);
        }
        
        /// <summary>
        /// Fetches a collection of ProjekteZeiterfassungItems.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="parameters">
        /// A query parameter collection filter (does not include the 'WHERE' keyword).
        /// </param>
        /// <returns>ProjekteZeiterfassungSet</returns>
        public static ProjekteZeiterfassungSet Fetch(IEntityAdapter adapter
                                             , QueryParameterList parameters)
        {
            // All set-level Fetch overloads end here, so any filtering beyond the parameter list
            // has to be added by the caller.
            return adapter.Fetch<ProjekteZeiterfassungSet>(parameters);
        }
        #endregion

        #region Finder methods
        /// <summary>
        /// Finds an ProjekteZeiterfassungItem in this set
        /// </summary>
        /// <returns>ProjekteZeiterfassungItem</returns>
        public ProjekteZeiterfassungItem FindItem(
                      System.Int32 iD
                    , System.Int16 mandant)
        {
            // The search runs over the items already loaded into this set, not against the
            // database, so a row not loaded here is not found.
            PredicatePropertyCollection pcol = new PredicatePropertyCollection();
            pcol.AddEquals(ProjekteZeiterfassungItem.IDFieldID, iD);
            pcol.AddEquals(ProjekteZeiterfassungItem.MandantFieldID, mandant);
            // FindFirst returns only the first match; with ID and Mandant both given, at most one
            // item is expected.
            return FindFirst(pcol);
        }
        #endregion

        #region Named Query Methods
        /// <summary>
        /// Fetches a collection of ProjekteZeiterfassungItems by Mandant and Projektnummer.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="mandant">Value for the item's Mandant property.</param>
        /// <param name="projektnummer">Value for the item's Projektnummer property.</param>
        /// <param name="uncommittedSnapshot">True for uncommitted, false otherwise.</param>
        /// <returns>ProjekteZeiterfassungSet</returns>
        public static ProjekteZeiterfassungSet Fetch(IEntityAdapter adapter
                                            , System.Int16 mandant
                                            , System.String projektnummer
                                            , bool uncommittedSnapshot)
        {
            // This overload takes the same parameter types as the Mandant-only overload plus a
            // Projektnummer, and the caller always chooses the snapshot mode.
            QueryParameterList qpl = new QueryParameterList();
            qpl.UncommittedSnapshot = uncommittedSnapshot;
            qpl.AddClauseParameter(ProjekteZeiterfassungItem.MandantFieldID, mandant);
            // The projektnummer value is passed on unchanged as an equality filter.
            qpl.AddClauseParameter(ProjekteZeiterfassungItem.ProjektnummerFieldID, projektnummer);
 
            return Fetch(adapter, qpl) ;
        }

        #endregion
    }
    #endregion

}
