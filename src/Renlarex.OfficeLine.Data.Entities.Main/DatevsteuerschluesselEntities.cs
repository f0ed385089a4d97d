/*
 * Defines a lookup entity keyed by a short DatevSteuerschluessel. Each row has a nullable
 * Bezeichnung string and a nullable short EUInformation. DatevsteuerschluesselItem reads and
 * writes fields through the inherited indexer and typed getters under the FieldID constants.
 * DatevsteuerschluesselSet fetches with no clause parameter and finds rows by the single key.
 * Create and Delete use key-only items, and all Fetch overloads end in one adapter call per class.
 */
using System;

using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
   #region ItemClass
    /// <summary>
    /// Keyed by DatevSteuerschluessel alone, with no Mandant field, so lookups here are not
    /// narrowed by client.
    /// </summary>
    [Serializable()]
      public class DatevsteuerschluesselItem : EntityItem
      {
         #region Constructors
         public DatevsteuerschluesselItem()
         {
         }
     
         public DatevsteuerschluesselItem(
             short datevSteuerschluessel )
         {
            DatevSteuerschluessel = datevSteuerschluessel;
         }
     
         public DatevsteuerschluesselItem(DatevsteuerschluesselItem source)
         {
            // Delegates to the inherited Clone, which determines what is copied.
            Clone(source);
         }
     
         #endregion
     
         #region Fields
         /// <summary>
         /// Each string is the shared name for the indexer, the getters and AddClauseParameter.
         /// </summary>
         public const string DatevSteuerschluesselFieldID = "DatevSteuerschluessel";
         public const string BezeichnungFieldID = "Bezeichnung";
         public const string EUInformationFieldID = "EUInformation";
         public const string TimestampFieldID = "Timestamp";

         public short DatevSteuerschluessel
         {
            get
            {
                return GetInt16(DatevSteuerschluesselFieldID);
            }
            set
            {
               this[DatevSteuerschluesselFieldID] = value;
            }
         }
         
         /// <summary>
         /// Read through GetNullableString; BezeichnungValue below reads the same field through
         /// GetString.
         /// </summary>
         public string Bezeichnung
         {
            get
            {
                return GetNullableString(BezeichnungFieldID);
            }
            set
            {
               this[BezeichnungFieldID] = value;
            }
         }
         
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public string BezeichnungValue
         {
            get
            {
                return GetString(BezeichnungFieldID);
            }
         }
         
         /// <summary>
         /// Nullable short read through GetNullableInt16. EUInformationValue gives the GetInt16
         /// reading of the same field.
         /// </summary>
         public short? EUInformation
         {
            get
            {
                return GetNullableInt16(EUInformationFieldID);
            }
            set
            {
               this[EUInformationFieldID] = value;
            }
         }
         
         [HiddenForDataBinding]
         [System.ComponentModel.Browsable(false)]
         public short EUInformationValue
         {
            get
            {
                return GetInt16(EUInformationFieldID);
            }
         }
         
         /// <summary>
         /// Byte array kept in its own field and hidden from designers. It is never set by the
         /// key-only constructor.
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
               return typeof(DatevsteuerschluesselItem);
            }
         }
     
         /// <summary>
         /// Assigns only the key and the adapter. Nothing is fetched or saved.
         /// </summary>
         public static DatevsteuerschluesselItem Create(IEntityAdapter adapter, short datevSteuerschluessel)
         {
             DatevsteuerschluesselItem entity = new DatevsteuerschluesselItem(datevSteuerschluessel);
             entity.Adapter = adapter;
             return entity;
         }
     
     
         /// <summary>
         /// Same lookup with uncommittedSnapshot fixed to false.
         /// </summary>
         public static DatevsteuerschluesselItem Fetch(IEntityAdapter adapter, short datevSteuerschluessel)
         {
             return Fetch(adapter, datevSteuerschluessel, false);
         }
     
         /// <summary>
         /// Adds one clause parameter. For example, Fetch(adapter, 9) yields DatevSteuerschluessel
         /// = 9 with UncommittedSnapshot false.
         /// </summary>
         public static DatevsteuerschluesselItem Fetch(IEntityAdapter adapter, short datevSteuerschluessel, bool uncommittedSnapshot)
         {
             QueryParameterList parameters = new QueryParameterList();
             parameters.UncommittedSnapshot = uncommittedSnapshot;
             
             parameters.AddClauseParameter(DatevSteuerschluesselFieldID, datevSteuerschluessel);
             
             return Fetch(adapter, parameters);
         }
     
         public static DatevsteuerschluesselItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
         {
             return adapter.Fetch<DatevsteuerschluesselItem>(parameters);
         }
     
         /// <summary>
         /// TryDelete receives an item holding only the key and no adapter. Only the success flag
         /// is returned.
         /// </summary>
         public static bool Delete(IEntityAdapter adapter, short datevSteuerschluessel)
         {
             DatevsteuerschluesselItem entity = new DatevsteuerschluesselItem(datevSteuerschluessel);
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
      public class DatevsteuerschluesselSet : EntitySet<DatevsteuerschluesselItem>
      {
         public DatevsteuerschluesselSet()
         {
         }
     
         public override Type EntityType
         {
            get
            {
               return typeof(DatevsteuerschluesselItem);
            }
         }
     
         public static DatevsteuerschluesselSet Fetch(IEntityAdapter adapter)
         {
             return Fetch(adapter, false);
         }
     
         /// <summary>
         /// No clause parameter is added; only the snapshot flag is set on the query.
         /// </summary>
         public static DatevsteuerschluesselSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
         {
             QueryParameterList parameters = new QueryParameterList();
             parameters.UncommittedSnapshot = uncommittedSnapshot;
             
             return Fetch(adapter, parameters);
         }
     
         public static DatevsteuerschluesselSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
         {
             return adapter.Fetch<DatevsteuerschluesselSet>(parameters);
         }
     
     
        /// <summary>
        /// Matches the single key through the field-name overload of FindFirst over this set's
        /// items.
        /// </summary>
        public DatevsteuerschluesselItem FindItem( 
          short datevSteuerschluessel
        )
        {
            return FindFirst(DatevsteuerschluesselItem.DatevSteuerschluesselFieldID, datevSteuerschluessel);
        }
      }
    #endregion SetClass
}
