/*
 * Defines a lookup entity keyed by a single short Steuercode. Each row carries three nullable
 * short fields: DatevSteuerschluesselVSt, DatevSteuerschluesselUSt and DatevSachverhaltLL.
 * DatevSteuertransformationItem reads and writes these through the inherited indexer and typed
 * getters, keyed by the FieldID constants. DatevSteuertransformationSet holds a collection of such
 * rows, and its Fetch adds no clause parameter at all, so no key or client filter is applied. All
 * Fetch overloads funnel into one adapter call per class, and Delete builds a key-only item.
 */
using System;

using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
   #region ItemClass
    /// <summary>
    /// The only key is Steuercode. No Mandant field is defined, so neither Fetch, Delete nor
    /// FindItem narrows by client.
    /// </summary>
    [Serializable()]
      public class DatevSteuertransformationItem : EntityItem
      {
         #region Constructors
         public DatevSteuertransformationItem()
         {
         }
     
         public DatevSteuertransformationItem(
             short steuercode )
         {
            // Only the key is assigned; the three Datev fields are not touched by this
            // constructor.
            Steuercode = steuercode;
         }
     
         public DatevSteuertransformationItem(DatevSteuertransformationItem source)
         {
            // Delegates to the inherited Clone, which decides what is copied.
            Clone(source);
         }
     
         #endregion
     
         #region Fields
         /// <summary>
         /// Each constant is both the indexer key and the query field name.
         /// DatevSteuerschluesselVStFieldID, for instance, feeds the nullable property and its
         /// Value twin alike.
         /// </summary>
         public const string SteuercodeFieldID = "Steuercode";
         public const string DatevSteuerschluesselVStFieldID = "DatevSteuerschluesselVSt";
         public const string DatevSteuerschluesselUStFieldID = "DatevSteuerschluesselUSt";
         public const string DatevSachverhaltLLFieldID = "DatevSachverhaltLL";
         public const string TimestampFieldID = "Timestamp";

         public short Steuercode
         {
            get
            {
                return GetInt16(SteuercodeFieldID);
            }
            set
            {
               this[SteuercodeFieldID] = value;
            }
         }
         
         /// <summary>
         /// Read through GetNullableInt16, so a missing value can surface as null.
         /// DatevSteuerschluesselVStValue reads the same field through GetInt16 instead.
         /// </summary>
         public short? DatevSteuerschluesselVSt
         {
            get
            {
                return GetNullableInt16(DatevSteuerschluesselVStFieldID);
            }
            set
            {
               this[DatevSteuerschluesselVStFieldID] = value;
            }
         }
         
         /// <summary>
         /// Read-only twin hidden from designers and marked HiddenForDataBinding. Assign through
         /// DatevSteuerschluesselVSt.
         /// </summary>
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public short DatevSteuerschluesselVStValue
         {
            get
            {
                return GetInt16(DatevSteuerschluesselVStFieldID);
            }
         }
         
         /// <summary>
         /// Same nullable-plus-Value pattern as the VSt key. The two keys are separate fields, and
         /// setting one never changes the other.
         /// </summary>
         public short? DatevSteuerschluesselUSt
         {
            get
            {
                return GetNullableInt16(DatevSteuerschluesselUStFieldID);
            }
            set
            {
               this[DatevSteuerschluesselUStFieldID] = value;
            }
         }
         
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public short DatevSteuerschluesselUStValue
         {
            get
            {
                return GetInt16(DatevSteuerschluesselUStFieldID);
            }
         }
         
         /// <summary>
         /// Third nullable short field of the row, with DatevSachverhaltLLValue below as its plain
         /// short reading.
         /// </summary>
         public short? DatevSachverhaltLL
         {
            get
            {
                return GetNullableInt16(DatevSachverhaltLLFieldID);
            }
            set
            {
               this[DatevSachverhaltLLFieldID] = value;
            }
         }
         
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public short DatevSachverhaltLLValue
         {
            get
            {
                return GetInt16(DatevSachverhaltLLFieldID);
            }
         }
         
         /// <summary>
         /// Byte array held under its own field. It is not set by the key constructor, Create or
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
         public override Type EntityType
         {
            get
            {
               return typeof(DatevSteuertransformationItem);
            }
         }
     
         /// <summary>
         /// Assigns only Steuercode and the adapter. Nothing is loaded or saved.
         /// </summary>
         public static DatevSteuertransformationItem Create(IEntityAdapter adapter, short steuercode)
         {
             DatevSteuertransformationItem entity = new DatevSteuertransformationItem(steuercode);
             entity.Adapter = adapter;
             return entity;
         }
     
     
         /// <summary>
         /// Same lookup with uncommittedSnapshot fixed to false.
         /// </summary>
         public static DatevSteuertransformationItem Fetch(IEntityAdapter adapter, short steuercode)
         {
             return Fetch(adapter, steuercode, false);
         }
     
         /// <summary>
         /// One clause parameter only: Fetch(adapter, 5) yields Steuercode = 5 with
         /// UncommittedSnapshot false.
         /// </summary>
         public static DatevSteuertransformationItem Fetch(IEntityAdapter adapter, short steuercode, bool uncommittedSnapshot)
         {
             QueryParameterList parameters = new QueryParameterList();
             parameters.UncommittedSnapshot = uncommittedSnapshot;
             
             parameters.AddClauseParameter(SteuercodeFieldID, steuercode);
             
             return Fetch(adapter, parameters);
         }
     
         /// <summary>
         /// All item lookups of this class pass through this single adapter call.
         /// </summary>
         public static DatevSteuertransformationItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
         {
             return adapter.Fetch<DatevSteuertransformationItem>(parameters);
         }
     
         /// <summary>
         /// The item sent to TryDelete carries only Steuercode and no adapter. Only the success
         /// flag is returned.
         /// </summary>
         public static bool Delete(IEntityAdapter adapter, short steuercode)
         {
             DatevSteuertransformationItem entity = new DatevSteuertransformationItem(steuercode);
             return adapter.TryDelete(entity).IsSucceeded;
         }
     
         /// <summary>
         /// Empty, so a child entity passed in leaves this item unchanged.
         /// </summary>
         protected override void UpdateConstrainedData(IEntityItem childEntity)
         {
         }
     
         #endregion Common
      }
    #endregion ItemClass

    #region SetClass
    [Serializable()]
      public class DatevSteuertransformationSet : EntitySet<DatevSteuertransformationItem>
      {
         public DatevSteuertransformationSet()
         {
         }
     
         public override Type EntityType
         {
            get
            {
               return typeof(DatevSteuertransformationItem);
            }
         }
     
         public static DatevSteuertransformationSet Fetch(IEntityAdapter adapter)
         {
             return Fetch(adapter, false);
         }
     
         /// <summary>
         /// No clause parameter is added, so the only setting the query carries is the snapshot
         /// flag.
         /// </summary>
         public static DatevSteuertransformationSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
         {
             QueryParameterList parameters = new QueryParameterList();
             parameters.UncommittedSnapshot = uncommittedSnapshot;
             
             return Fetch(adapter, parameters);
         }
     
         public static DatevSteuertransformationSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
         {
             return adapter.Fetch<DatevSteuertransformationSet>(parameters);
         }
     
     
        /// <summary>
        /// Uses the single-field FindFirst overload instead of a predicate collection, since there
        /// is only one key to match.
        /// </summary>
        public DatevSteuertransformationItem FindItem( 
          short steuercode
        )
        {
            return FindFirst(DatevSteuertransformationItem.SteuercodeFieldID, steuercode);
        }
      }
    #endregion SetClass
}
