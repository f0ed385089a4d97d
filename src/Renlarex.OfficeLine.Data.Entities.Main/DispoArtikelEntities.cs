/*
 * Defines an entity keyed by four values: BelPosID, Type, BelPosStID and Mandant. Each row carries
 * nullable article, quantity, delivery, predecessor-position, project, material-part and supplier
 * fields, and each nullable field has a hidden read-only Value twin. DispoArtikelItem reads and
 * writes every field through the inherited indexer and typed getters, keyed by the FieldID
 * constants. DispoArtikelSet loads all rows of one Mandant and searches them by the full four-part
 * key. The item's static methods either build a key-only item or a four-parameter
 * QueryParameterList and pass it to an IEntityAdapter.
 */
using System;

using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
   #region ItemClass
    /// <summary>
    /// The key order BelPosID, Type, BelPosStID, Mandant is repeated by the constructor, Create,
    /// both key Fetch methods, Delete and DispoArtikelSet.FindItem. belPosID and belPosStID are
    /// both int, and type and mandant are both short, so a swapped pair compiles and silently
    /// targets another row.
    /// </summary>
    [Serializable()]
      public class DispoArtikelItem : EntityItem
      {
         #region Constructors
         public DispoArtikelItem()
         {
         }
     
         public DispoArtikelItem(
             int belPosID, 
             short type, 
             int belPosStID, 
             short mandant )
         {
            BelPosID = belPosID;
            Type = type;
            BelPosStID = belPosStID;
            Mandant = mandant;
         }
     
         public DispoArtikelItem(DispoArtikelItem source)
         {
            // Delegates to the inherited Clone, so what a copy contains is decided there.
            Clone(source);
         }
     
         #endregion
     
         #region Fields
         /// <summary>
         /// Each constant is the single name shared by the indexer, the typed getters,
         /// AddClauseParameter and AddEquals. Always use the constant, because the strings are not
         /// spelled uniformly; VorPosIdFieldID, for instance, ends in "Id" while BelPosIDFieldID
         /// ends in "ID".
         /// </summary>
         public const string BelPosIDFieldID = "BelPosID";
         public const string TypeFieldID = "Type";
         public const string BelPosStIDFieldID = "BelPosStID";
         public const string MandantFieldID = "Mandant";
         public const string ArtikelnummerFieldID = "Artikelnummer";
         public const string AuspraegungIDFieldID = "AuspraegungID";
         public const string LieferwocheFieldID = "Lieferwoche";
         public const string LieferterminFieldID = "Liefertermin";
         public const string MengeFieldID = "Menge";
         public const string VorPosIdFieldID = "VorPosId";
         public const string VorPosStIDFieldID = "VorPosStID";
         public const string ProjektnummerFieldID = "Projektnummer";
         public const string MaterialteileartFieldID = "Materialteileart";
         public const string LieferantFieldID = "Lieferant";
         public const string TimestampFieldID = "Timestamp";

         public int BelPosID
         {
            get
            {
                return GetInt32(BelPosIDFieldID);
            }
            set
            {
               this[BelPosIDFieldID] = value;
            }
         }
         
         /// <summary>
         /// Inside this class the simple name Type in an expression refers to this short property,
         /// so System.Type must be written in full there. In type positions, such as the EntityType
         /// declaration, it still means System.Type.
         /// </summary>
         public short Type
         {
            get
            {
                return GetInt16(TypeFieldID);
            }
            set
            {
               this[TypeFieldID] = value;
            }
         }
         
         public int BelPosStID
         {
            get
            {
                return GetInt32(BelPosStIDFieldID);
            }
            set
            {
               this[BelPosStIDFieldID] = value;
            }
         }
         
         public short Mandant
         {
            get
            {
                return GetInt16(MandantFieldID);
            }
            set
            {
               this[MandantFieldID] = value;
            }
         }
         
         /// <summary>
         /// Artikelnummer is read through GetNullableString. ArtikelnummerValue below reads the
         /// same field through GetString.
         /// </summary>
         public string Artikelnummer
         {
            get
            {
                return GetNullableString(ArtikelnummerFieldID);
            }
            set
            {
               this[ArtikelnummerFieldID] = value;
            }
         }
         
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public string ArtikelnummerValue
         {
            get
            {
                return GetString(ArtikelnummerFieldID);
            }
         }
         
         /// <summary>
         /// Nullable int read through GetNullableInt32. AuspraegungIDValue gives the GetInt32
         /// reading of the same field.
         /// </summary>
         public int? AuspraegungID
         {
            get
            {
                return GetNullableInt32(AuspraegungIDFieldID);
            }
            set
            {
               this[AuspraegungIDFieldID] = value;
            }
         }
         
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public int AuspraegungIDValue
         {
            get
            {
                return GetInt32(AuspraegungIDFieldID);
            }
         }
         
         /// <summary>
         /// Lieferwoche and Liefertermin are stored as separate fields. Setting one never updates
         /// or checks the other.
         /// </summary>
         public int? Lieferwoche
         {
            get
            {
                return GetNullableInt32(LieferwocheFieldID);
            }
            set
            {
               this[LieferwocheFieldID] = value;
            }
         }
         
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public int LieferwocheValue
         {
            get
            {
                return GetInt32(LieferwocheFieldID);
            }
         }
         
         /// <summary>
         /// Nullable DateTime. LieferterminValue below reads the same field through GetDateTime.
         /// </summary>
         public DateTime? Liefertermin
         {
            get
            {
                return GetNullableDateTime(LieferterminFieldID);
            }
            set
            {
               this[LieferterminFieldID] = value;
            }
         }
         
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public DateTime LieferterminValue
         {
            get
            {
                return GetDateTime(LieferterminFieldID);
            }
         }
         
         /// <summary>
         /// Nullable decimal read through GetNullableDecimal. MengeValue reads it through
         /// GetDecimal for callers that need a plain decimal.
         /// </summary>
         public decimal? Menge
         {
            get
            {
                return GetNullableDecimal(MengeFieldID);
            }
            set
            {
               this[MengeFieldID] = value;
            }
         }
         
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public decimal MengeValue
         {
            get
            {
                return GetDecimal(MengeFieldID);
            }
         }
         
         /// <summary>
         /// VorPosId and VorPosStID are two independent nullable int fields. Neither is tied to the
         /// key fields BelPosID or BelPosStID by any code in this class.
         /// </summary>
         public int? VorPosId
         {
            get
            {
                return GetNullableInt32(VorPosIdFieldID);
            }
            set
            {
               this[VorPosIdFieldID] = value;
            }
         }
         
         /// <summary>
         /// Read-only twin, hidden from designers and data binding; writes go through VorPosId.
         /// </summary>
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public int VorPosIdValue
         {
            get
            {
                return GetInt32(VorPosIdFieldID);
            }
         }
         
         public int? VorPosStID
         {
            get
            {
                return GetNullableInt32(VorPosStIDFieldID);
            }
            set
            {
               this[VorPosStIDFieldID] = value;
            }
         }
         
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public int VorPosStIDValue
         {
            get
            {
                return GetInt32(VorPosStIDFieldID);
            }
         }
         
         /// <summary>
         /// Projektnummer, Materialteileart and Lieferant below all follow the same pattern: a
         /// nullable string property plus a hidden GetString twin.
         /// </summary>
         public string Projektnummer
         {
            get
            {
                return GetNullableString(ProjektnummerFieldID);
            }
            set
            {
               this[ProjektnummerFieldID] = value;
            }
         }
         
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public string ProjektnummerValue
         {
            get
            {
                return GetString(ProjektnummerFieldID);
            }
         }
         
         /// <summary>
         /// Written only through this setter; MaterialteileartValue has no setter.
         /// </summary>
         public string Materialteileart
         {
            get
            {
                return GetNullableString(MaterialteileartFieldID);
            }
            set
            {
               this[MaterialteileartFieldID] = value;
            }
         }
         
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public string MaterialteileartValue
         {
            get
            {
                return GetString(MaterialteileartFieldID);
            }
         }
         
         /// <summary>
         /// The supplier field is kept as a nullable string, with LieferantValue as its GetString
         /// reading.
         /// </summary>
         public string Lieferant
         {
            get
            {
                return GetNullableString(LieferantFieldID);
            }
            set
            {
               this[LieferantFieldID] = value;
            }
         }
         
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public string LieferantValue
         {
            get
            {
                return GetString(LieferantFieldID);
            }
         }
         
         /// <summary>
         /// Byte array field hidden from designers. It is not set by the key constructor, Create or
         /// Delete.
         /// </summary>
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public Byte[] Timestamp
         {
            get
            {
                return GetBytes(TimestampFieldID);
            }
            set
            {
               this[TimestampFieldID] = value;
            }
         }
         #endregion Fields
     
         #region Common
         /// <summary>
         /// Here Type resolves to System.Type despite the short property named Type, because the
         /// name stands in a type position.
         /// </summary>
         public override Type EntityType
         {
            get
            {
               return typeof(DispoArtikelItem);
            }
         }
     
         /// <summary>
         /// Sets the four key fields and the adapter only. No store access happens and every other
         /// field stays unassigned.
         /// </summary>
         public static DispoArtikelItem Create(IEntityAdapter adapter, int belPosID, short type, int belPosStID, short mandant)
         {
             DispoArtikelItem entity = new DispoArtikelItem(belPosID, type, belPosStID, mandant);
             entity.Adapter = adapter;
             return entity;
         }
     
     
         /// <summary>
         /// Same lookup with uncommittedSnapshot fixed to false.
         /// </summary>
         public static DispoArtikelItem Fetch(IEntityAdapter adapter, int belPosID, short type, int belPosStID, short mandant)
         {
             return Fetch(adapter, belPosID, type, belPosStID, mandant, false);
         }
     
         /// <summary>
         /// Adds the four keys in declaration order and forwards the list. For example,
         /// Fetch(adapter, 1200, 1, 3, 2) yields BelPosID = 1200, Type = 1, BelPosStID = 3 and
         /// Mandant = 2, with UncommittedSnapshot false.
         /// </summary>
         public static DispoArtikelItem Fetch(IEntityAdapter adapter, int belPosID, short type, int belPosStID, short mandant, bool uncommittedSnapshot)
         {
             QueryParameterList parameters = new QueryParameterList();
             parameters.UncommittedSnapshot = uncommittedSnapshot;
             
             
             parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
             
             parameters.AddClauseParameter(TypeFieldID, type);
             
             parameters.AddClauseParameter(BelPosStIDFieldID, belPosStID);
             
             parameters.AddClauseParameter(MandantFieldID, mandant);
             
             return Fetch(adapter, parameters);
         }
     
         /// <summary>
         /// All item lookups of this class reach the adapter through this single call.
         /// </summary>
         public static DispoArtikelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
         {
             return adapter.Fetch<DispoArtikelItem>(parameters);
         }
     
         /// <summary>
         /// TryDelete receives a fresh item holding only the four keys and no adapter. The caller
         /// gets back just IsSucceeded.
         /// </summary>
         public static bool Delete(IEntityAdapter adapter, int belPosID, short type, int belPosStID, short mandant)
         {
             DispoArtikelItem entity = new DispoArtikelItem(belPosID, type, belPosStID, mandant);
             return adapter.TryDelete(entity).IsSucceeded;
         }
     
         /// <summary>
         /// Left empty, so a child entity passed in changes nothing on this item.
         /// </summary>
         protected override void UpdateConstrainedData(IEntityItem childEntity)
         {
         }
     
         #endregion Common
      }
    #endregion ItemClass

    #region SetClass
    /// <summary>
    /// The set reports DispoArtikelItem as its EntityType, matching the item class.
    /// </summary>
    [Serializable()]
      public class DispoArtikelSet : EntitySet<DispoArtikelItem>
      {
         public DispoArtikelSet()
         {
         }
     
         public override Type EntityType
         {
            get
            {
               return typeof(DispoArtikelItem);
            }
         }
     
         public static DispoArtikelSet Fetch(IEntityAdapter adapter, short mandant)
         {
             return Fetch(adapter, mandant, false);
         }
     
         /// <summary>
         /// Filters by Mandant alone, so every position and type of that client is loaded into the
         /// set.
         /// </summary>
         public static DispoArtikelSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
         {
             QueryParameterList parameters = new QueryParameterList();
             parameters.UncommittedSnapshot = uncommittedSnapshot;
             
             parameters.AddClauseParameter(DispoArtikelItem.MandantFieldID, mandant);
             
             return Fetch(adapter, parameters);
         }
     
         public static DispoArtikelSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
         {
             return adapter.Fetch<DispoArtikelSet>(parameters);
         }
     
     
        /// <summary>
        /// Builds one AddEquals condition per key, in the same order as the item Fetch, and returns
        /// FindFirst over this set's items. It does not query the adapter, so rows outside the
        /// loaded set are not found.
        /// </summary>
        public DispoArtikelItem FindItem( 
          int belPosID
        , short type
        , int belPosStID
        , short mandant
        )
        {
            Core.ComponentModel.PredicatePropertyCollection p = new Core.ComponentModel.PredicatePropertyCollection();
            
            p.AddEquals(DispoArtikelItem.BelPosIDFieldID, belPosID);
            
            p.AddEquals(DispoArtikelItem.TypeFieldID, type);
            
            p.AddEquals(DispoArtikelItem.BelPosStIDFieldID, belPosStID);
            
            p.AddEquals(DispoArtikelItem.MandantFieldID, mandant);
            
            return FindFirst(p);
        }
      }
    #endregion SetClass
}
