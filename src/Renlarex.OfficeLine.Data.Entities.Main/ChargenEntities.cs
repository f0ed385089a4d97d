/*
 * Defines the batch entity pair for the data layer. ChargenItem holds one row keyed by Artikel,
 * Charge and Mandant, and ChargenSet holds a collection of such rows. Every property reads and
 * writes a named field through the inherited indexer and typed getters, using the FieldID
 * constants as keys. Those constants are therefore the shared contract between getters, setters,
 * query parameters and set searches. The static Create, Fetch and Delete methods either build a
 * key-only item or build a QueryParameterList. The parameter-list Fetch overloads are where each
 * query reaches the IEntityAdapter.
 */
using System;

using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
   #region ItemClass
    /// <summary>
    /// Its key is Artikel, Charge and Mandant, in that order. The key constructor, Create, Fetch,
    /// Delete and ChargenSet.FindItem all take them in this order, and Artikel and Charge are both
    /// strings, so swapped arguments still compile.
    /// </summary>
    [Serializable()]
      public class ChargenItem : EntityItem
      {
         #region Constructors
         public ChargenItem()
         {
         }
     
         public ChargenItem(
             string artikel, 
             string charge, 
             short mandant )
         {
            Artikel = artikel;
            Charge = charge;
            Mandant = mandant;
         }
     
         /// <summary>
         /// Delegates to the inherited Clone, so what gets copied is decided there and not in this
         /// class.
         /// </summary>
         public ChargenItem(ChargenItem source)
         {
            Clone(source);
         }
     
         #endregion
     
         #region Fields
         /// <summary>
         /// These strings are the field keys for the indexer, the typed getters, AddClauseParameter
         /// and AddEquals alike, so changing one value changes every one of those uses at once.
         /// </summary>
         public const string ArtikelFieldID = "Artikel";
         public const string ChargeFieldID = "Charge";
         public const string MandantFieldID = "Mandant";
         public const string LangtextFieldID = "Langtext";
         public const string VerfallsdatumFieldID = "Verfallsdatum";
         public const string TimestampFieldID = "Timestamp";

         public string Artikel
         {
            get
            {
                return GetString(ArtikelFieldID);
            }
            set
            {
               this[ArtikelFieldID] = value;
            }
         }
         
         public string Charge
         {
            get
            {
                return GetString(ChargeFieldID);
            }
            set
            {
               this[ChargeFieldID] = value;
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
         /// Langtext reads through GetNullableString, while LangtextValue below reads the same
         /// field through GetString. Both see the one value written by this setter.
         /// </summary>
         public string Langtext
         {
            get
            {
                return GetNullableString(LangtextFieldID);
            }
            set
            {
               this[LangtextFieldID] = value;
            }
         }
         
         /// <summary>
         /// Browsable(false) keeps it out of property grids and designers, and it is also marked
         /// HiddenForDataBinding. It has no setter, so writes must go through Langtext.
         /// </summary>
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public string LangtextValue
         {
            get
            {
                return GetString(LangtextFieldID);
            }
         }
         
         /// <summary>
         /// Verfallsdatum is nullable; VerfallsdatumValue below reads the same stored field through
         /// GetDateTime for callers that want a plain DateTime.
         /// </summary>
         public DateTime? Verfallsdatum
         {
            get
            {
                return GetNullableDateTime(VerfallsdatumFieldID);
            }
            set
            {
               this[VerfallsdatumFieldID] = value;
            }
         }
         
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public DateTime VerfallsdatumValue
         {
            get
            {
                return GetDateTime(VerfallsdatumFieldID);
            }
         }
         
         /// <summary>
         /// Stored as a byte array under its own field and hidden like the Value properties. The
         /// key constructor, Create and Delete never set it.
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
         public override Type EntityType
         {
            get
            {
               return typeof(ChargenItem);
            }
         }
     
         /// <summary>
         /// Only sets the three key fields and attaches the adapter. Nothing is read from or
         /// written to the store here, so the other fields are left unassigned.
         /// </summary>
         public static ChargenItem Create(IEntityAdapter adapter, string artikel, string charge, short mandant)
         {
             ChargenItem entity = new ChargenItem(artikel, charge, mandant);
             entity.Adapter = adapter;
             return entity;
         }
     
     
         /// <summary>
         /// Same lookup with uncommittedSnapshot fixed to false.
         /// </summary>
         public static ChargenItem Fetch(IEntityAdapter adapter, string artikel, string charge, short mandant)
         {
             return Fetch(adapter, artikel, charge, mandant, false);
         }
     
         /// <summary>
         /// Adds one clause parameter per key field and forwards the list to the overload below.
         /// For example, Fetch(adapter, "A-100", "L7", 1) yields Artikel = "A-100", Charge = "L7"
         /// and Mandant = 1, with UncommittedSnapshot false.
         /// </summary>
         public static ChargenItem Fetch(IEntityAdapter adapter, string artikel, string charge, short mandant, bool uncommittedSnapshot)
         {
             QueryParameterList parameters = new QueryParameterList();
             parameters.UncommittedSnapshot = uncommittedSnapshot;
             
             
             parameters.AddClauseParameter(ArtikelFieldID, artikel);
             
             parameters.AddClauseParameter(ChargeFieldID, charge);
             
             parameters.AddClauseParameter(MandantFieldID, mandant);
             
             return Fetch(adapter, parameters);
         }
     
         /// <summary>
         /// Every other Fetch of this class ends here. What comes back when no row matches is up to
         /// the adapter.
         /// </summary>
         public static ChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
         {
             return adapter.Fetch<ChargenItem>(parameters);
         }
     
         /// <summary>
         /// Builds a fresh item holding only the three keys, with no adapter assigned, and returns
         /// just the IsSucceeded flag of TryDelete.
         /// </summary>
         public static bool Delete(IEntityAdapter adapter, string artikel, string charge, short mandant)
         {
             ChargenItem entity = new ChargenItem(artikel, charge, mandant);
             return adapter.TryDelete(entity).IsSucceeded;
         }
     
         /// <summary>
         /// Left empty, so a child entity passed in changes nothing on a batch item.
         /// </summary>
         protected override void UpdateConstrainedData(IEntityItem childEntity)
         {
         }
     
         #endregion Common
      }
    #endregion ItemClass

    #region SetClass
    /// <summary>
    /// The set reports ChargenItem as its EntityType, the same type the item class reports.
    /// </summary>
    [Serializable()]
      public class ChargenSet : EntitySet<ChargenItem>
      {
         public ChargenSet()
         {
         }
     
         public override Type EntityType
         {
            get
            {
               return typeof(ChargenItem);
            }
         }
     
         public static ChargenSet Fetch(IEntityAdapter adapter, short mandant)
         {
             return Fetch(adapter, mandant, false);
         }
     
         /// <summary>
         /// Filters on Mandant alone, so the set holds every batch of that client value across all
         /// articles.
         /// </summary>
         public static ChargenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
         {
             QueryParameterList parameters = new QueryParameterList();
             parameters.UncommittedSnapshot = uncommittedSnapshot;
             
             parameters.AddClauseParameter(ChargenItem.MandantFieldID, mandant);
             
             return Fetch(adapter, parameters);
         }
     
         public static ChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
         {
             return adapter.Fetch<ChargenSet>(parameters);
         }
     
     
        /// <summary>
        /// Searches this set through FindFirst with one AddEquals condition per key, in the same
        /// order as ChargenItem.Fetch. It does not call the adapter.
        /// </summary>
        public ChargenItem FindItem( 
          string artikel
        , string charge
        , short mandant
        )
        {
            Core.ComponentModel.PredicatePropertyCollection p = new Core.ComponentModel.PredicatePropertyCollection();
            
            p.AddEquals(ChargenItem.ArtikelFieldID, artikel);
            
            p.AddEquals(ChargenItem.ChargeFieldID, charge);
            
            p.AddEquals(ChargenItem.MandantFieldID, mandant);
            
            return FindFirst(p);
        }
      }
    #endregion SetClass
}
