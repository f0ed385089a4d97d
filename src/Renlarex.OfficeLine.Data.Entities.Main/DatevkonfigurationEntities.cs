/*
 * Defines a configuration entity keyed by an int Id together with a short Mandant. Each row
 * carries nullable string fields Eigenschaft and Wert. DatevkonfigurationItem stores every field
 * through the inherited indexer under its FieldID constant. DatevkonfigurationSet loads the rows
 * of one Mandant and can search them in memory by both keys. Create and Delete work on items that
 * hold only the two keys. The Fetch overloads on each class end in a single IEntityAdapter.Fetch
 * call.
 */
using System;

using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
   #region ItemClass
    /// <summary>
    /// Two keys, Id then Mandant. An int and a short, so passing them in the other order generally
    /// fails to compile rather than silently mixing them up.
    /// </summary>
    [Serializable()]
      public class DatevkonfigurationItem : EntityItem
      {
         #region Constructors
         public DatevkonfigurationItem()
         {
         }
     
         public DatevkonfigurationItem(
             int id, 
             short mandant )
         {
            Id = id;
            Mandant = mandant;
         }
     
         public DatevkonfigurationItem(DatevkonfigurationItem source)
         {
            // Delegates to the inherited Clone, so the copy behaviour is decided there.
            Clone(source);
         }
     
         #endregion
     
         #region Fields
         /// <summary>
         /// These names are used unchanged as indexer keys, clause parameter names and predicate
         /// names.
         /// </summary>
         public const string IdFieldID = "Id";
         public const string MandantFieldID = "Mandant";
         public const string EigenschaftFieldID = "Eigenschaft";
         public const string WertFieldID = "Wert";
         public const string TimestampFieldID = "Timestamp";

         public int Id
         {
            get
            {
                return GetInt32(IdFieldID);
            }
            set
            {
               this[IdFieldID] = value;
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
         /// Eigenschaft and Wert are independent string fields. Each setter writes only its own
         /// field.
         /// </summary>
         public string Eigenschaft
         {
            get
            {
                return GetNullableString(EigenschaftFieldID);
            }
            set
            {
               this[EigenschaftFieldID] = value;
            }
         }
         
         /// <summary>
         /// Hidden, read-only twin that reads the Eigenschaft field through GetString instead of
         /// GetNullableString.
         /// </summary>
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public string EigenschaftValue
         {
            get
            {
                return GetString(EigenschaftFieldID);
            }
         }
         
         public string Wert
         {
            get
            {
                return GetNullableString(WertFieldID);
            }
            set
            {
               this[WertFieldID] = value;
            }
         }
         
         /// <summary>
         /// Same twin pattern for Wert: there is no setter, so writes go through Wert.
         /// </summary>
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public string WertValue
         {
            get
            {
                return GetString(WertFieldID);
            }
         }
         
         /// <summary>
         /// Byte array field hidden from designers. None of the key-based methods in this file set
         /// it.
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
               return typeof(DatevkonfigurationItem);
            }
         }
     
         /// <summary>
         /// Sets Id, Mandant and the adapter only. No store access happens here.
         /// </summary>
         public static DatevkonfigurationItem Create(IEntityAdapter adapter, int id, short mandant)
         {
             DatevkonfigurationItem entity = new DatevkonfigurationItem(id, mandant);
             entity.Adapter = adapter;
             return entity;
         }
     
     
         /// <summary>
         /// Same lookup with uncommittedSnapshot fixed to false.
         /// </summary>
         public static DatevkonfigurationItem Fetch(IEntityAdapter adapter, int id, short mandant)
         {
             return Fetch(adapter, id, mandant, false);
         }
     
         /// <summary>
         /// Adds Id before Mandant. For example, Fetch(adapter, 42, 1) yields Id = 42 and Mandant =
         /// 1, with UncommittedSnapshot false.
         /// </summary>
         public static DatevkonfigurationItem Fetch(IEntityAdapter adapter, int id, short mandant, bool uncommittedSnapshot)
         {
             QueryParameterList parameters = new QueryParameterList();
             parameters.UncommittedSnapshot = uncommittedSnapshot;
             
             
             parameters.AddClauseParameter(IdFieldID, id);
             
             parameters.AddClauseParameter(MandantFieldID, mandant);
             
             return Fetch(adapter, parameters);
         }
     
         /// <summary>
         /// Every Fetch of this class reaches the adapter through here.
         /// </summary>
         public static DatevkonfigurationItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
         {
             return adapter.Fetch<DatevkonfigurationItem>(parameters);
         }
     
         /// <summary>
         /// The item handed to TryDelete holds only Id and Mandant and has no adapter. Only
         /// IsSucceeded is passed back.
         /// </summary>
         public static bool Delete(IEntityAdapter adapter, int id, short mandant)
         {
             DatevkonfigurationItem entity = new DatevkonfigurationItem(id, mandant);
             return adapter.TryDelete(entity).IsSucceeded;
         }
     
         /// <summary>
         /// Empty, so a child entity passed in has no effect here.
         /// </summary>
         protected override void UpdateConstrainedData(IEntityItem childEntity)
         {
         }
     
         #endregion Common
      }
    #endregion ItemClass

    #region SetClass
    [Serializable()]
      public class DatevkonfigurationSet : EntitySet<DatevkonfigurationItem>
      {
         public DatevkonfigurationSet()
         {
         }
     
         public override Type EntityType
         {
            get
            {
               return typeof(DatevkonfigurationItem);
            }
         }
     
         public static DatevkonfigurationSet Fetch(IEntityAdapter adapter, short mandant)
         {
             return Fetch(adapter, mandant, false);
         }
     
         /// <summary>
         /// Filters by Mandant only, so every Id of that client is returned.
         /// </summary>
         public static DatevkonfigurationSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
         {
             QueryParameterList parameters = new QueryParameterList();
             parameters.UncommittedSnapshot = uncommittedSnapshot;
             
             parameters.AddClauseParameter(DatevkonfigurationItem.MandantFieldID, mandant);
             
             return Fetch(adapter, parameters);
         }
     
         public static DatevkonfigurationSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
         {
             return adapter.Fetch<DatevkonfigurationSet>(parameters);
         }
     
     
        /// <summary>
        /// Both keys become AddEquals conditions for FindFirst over this set's items. The adapter
        /// is not called.
        /// </summary>
        public DatevkonfigurationItem FindItem( 
          int id
        , short mandant
        )
        {
            Core.ComponentModel.PredicatePropertyCollection p = new Core.ComponentModel.PredicatePropertyCollection();
            
            p.AddEquals(DatevkonfigurationItem.IdFieldID, id);
            
            p.AddEquals(DatevkonfigurationItem.MandantFieldID, mandant);
            
            return FindFirst(p);
        }
      }
    #endregion SetClass
}
