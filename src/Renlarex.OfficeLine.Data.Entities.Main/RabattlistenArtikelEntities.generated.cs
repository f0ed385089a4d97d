using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region RabattlistenArtikelItem
    
    /// <summary>
    /// Represents a RabattlistenArtikelItem business object that can be directly bound to a 
    /// UI control.
    /// </summary>
    [Serializable]
    public class RabattlistenArtikelItem : EntityItem
    {
        #region FieldID constants

        /// <summary>
        /// FieldID for the 'Mandant' field
        /// </summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>
        /// FieldID for the 'ListeID' field
        /// </summary>
        public const string ListeIDFieldID = "ListeID";

        /// <summary>
        /// FieldID for the 'Artikelnummer' field
        /// </summary>
        public const string ArtikelnummerFieldID = "Artikelnummer";

        /// <summary>
        /// FieldID for the 'AuspraegungID' field
        /// </summary>
        public const string AuspraegungIDFieldID = "AuspraegungID";

        /// <summary>
        /// FieldID for the 'AbMenge' field
        /// </summary>
        public const string AbMengeFieldID = "AbMenge";

        /// <summary>
        /// FieldID for the 'Rabattsatz' field
        /// </summary>
        public const string RabattsatzFieldID = "Rabattsatz";

        /// <summary>
        /// FieldID for the 'ID' field
        /// </summary>
        public const string IDFieldID = "ID";

        /// <summary>
        /// FieldID for the 'Timestamp' field
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion

        #region Constructors

        /// <summary>
        /// Default constructor
        /// </summary>
        public RabattlistenArtikelItem()
        {
        }

        /// <summary>
        /// Creates a new instance of the RabattlistenArtikelItem class by cloning the given source.
        /// </summary>
        /// <param name="source">An RabattlistenArtikelItem object.</param>
        public RabattlistenArtikelItem(RabattlistenArtikelItem source)
        {
            // The clone keeps ID, so the copy has the same key as the source.
            this.Clone(source);
        }
        #endregion

        #region Public properties
        /// <summary>
        /// Gets/sets the value of the 'Mandant' field.
        /// </summary>
        public System.Int16 ? Mandant
        {
            // Mandant is nullable on this record and is not part of its key; only ID identifies a
            // row.
            get { return this.GetNullableInt16(MandantFieldID) ; }
            set { this[MandantFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.Int16 MandantValue
        {
            get { return this.GetInt16(MandantFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'ListeID' field.
        /// </summary>
        public System.Int32 ? ListeID
        {
            // ListeID, Artikelnummer and AuspraegungID are optional and are not checked against
            // each other here.
            get { return this.GetNullableInt32(ListeIDFieldID) ; }
            set { this[ListeIDFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.Int32 ListeIDValue
        {
            get { return this.GetInt32(ListeIDFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Artikelnummer' field.
        /// </summary>
        public System.String Artikelnummer
        {
            get { return this.GetNullableString(ArtikelnummerFieldID) ; }
            set { this[ArtikelnummerFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.String ArtikelnummerValue
        {
            get { return this.GetString(ArtikelnummerFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'AuspraegungID' field.
        /// </summary>
        public System.Int32 ? AuspraegungID
        {
            get { return this.GetNullableInt32(AuspraegungIDFieldID) ; }
            set { this[AuspraegungIDFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.Int32 AuspraegungIDValue
        {
            get { return this.GetInt32(AuspraegungIDFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'AbMenge' field.
        /// </summary>
        public System.Decimal ? AbMenge
        {
            // AbMenge and Rabattsatz are separate optional decimals; this class does not pick an
            // entry by quantity or apply a discount.
            get { return this.GetNullableDecimal(AbMengeFieldID) ; }
            set { this[AbMengeFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.Decimal AbMengeValue
        {
            get { return this.GetDecimal(AbMengeFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'Rabattsatz' field.
        /// </summary>
        public System.Decimal ? Rabattsatz
        {
            get { return this.GetNullableDecimal(RabattsatzFieldID) ; }
            set { this[RabattsatzFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.Decimal RabattsatzValue
        {
            get { return this.GetDecimal(RabattsatzFieldID) ; }
        }

        /// <summary>
        /// Gets/sets the value of the 'ID' field.
        /// </summary>
        public System.Int32 ID
        {
            // ID is the only key field and is read with the non-nullable getter.
            get { return this.GetInt32(IDFieldID) ; }
            set { this[IDFieldID] = value ; }
        }

        /// <summary>
        /// Provided only for DataBinding purposes.  Not meant to be called directly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public System.Byte[] Timestamp
        {
            get { return this.GetBytes(TimestampFieldID) ; }
            set { this[TimestampFieldID] = value ; }
        }
		
        /// <summary>
        /// Returns the type of <see cref="Renlarex.OfficeLine.Data.EntityItem"/> that this class is. 
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(RabattlistenArtikelItem) ; }
        }
        #endregion

        #region Factory methods
        /// <summary>
        /// Creates a new instance of the RabattlistenArtikelItem class.
        /// </summary>
        public static RabattlistenArtikelItem Create(IEntityAdapter adapter)
        {
            // No key fields exist to pass in; ID stays unset until it is assigned.
            return new RabattlistenArtikelItem()
			            { Adapter = adapter } ;
        }
        #endregion

        #region Static Fetch methods
        /// <summary>
        /// Fetches the RabattlistenArtikel record as an RabattlistenArtikelItem object.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="iD">Value for item's ID property.</param>
        /// <returns>RabattlistenArtikelItem</returns>
        public static RabattlistenArtikelItem Fetch(IEntityAdapter adapter
                                            , System.Int32 iD)
        {
            // The two-argument overload always reads with uncommittedSnapshot set to false.
            return Fetch(adapter
                , iD
                , false);
        }

        /// <summary>
        /// Fetches the RabattlistenArtikel record as an RabattlistenArtikelItem object.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="iD">Value for item's ID property.</param>
        /// <param name="uncommittedSnapshot">True for uncommitted, false otherwise.</param>
        /// <returns>RabattlistenArtikelItem</returns>
        public static RabattlistenArtikelItem Fetch(IEntityAdapter adapter
                                            , System.Int32 iD
                                            , bool uncommittedSnapshot)
        {
            QueryParameterList qpl = new QueryParameterList();
            qpl.UncommittedSnapshot = uncommittedSnapshot;


            // The filter is on ID alone, so this lookup is not limited to any Mandant.
            qpl.AddClauseParameter(IDFieldID, iD);


            return Fetch(adapter, qpl);
        }
        
        /// <summary>
        /// Fetches the RabattlistenArtikel record as an RabattlistenArtikelItem object.
        /// </summary>
        /// <param name="adapter">Adapter.</param>
        /// <param name="parameters">
        /// A query parameter collection filter (does not include the 'WHERE' keyword).
        /// </param>
        /// <returns>RabattlistenArtikelItem</returns>
        public static RabattlistenArtikelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // What is returned when no row matches is decided by adapter.Fetch, not here.
            return adapter.Fetch<RabattlistenArtikelItem>(parameters) ;
        }
        #endregion

        #region Delete methods
        /// <summary>
        /// Attempts to delete the RabattlistenArtikelItem record that directly corresponds to the given primary keyvalues.  Returns
        /// true if the record was deleted, false if the record did not exist.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, System.Int32 iD)
        {
            // Only ID is set on this temporary item, since ID alone is the key; no load happens
            // before the delete.
            RabattlistenArtikelItem target = new RabattlistenArtikelItem();
            target.ID = iD;

            // Only IsSucceeded is passed on, so a missing row and a failed delete both give false.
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

}
