/*
 * Represents one row keyed by KalkId, KalkIndex, Platzhalter and Mandant, storing every column in
 * the EntityItem base under the field-name constants. The key constructor feeds Create and Delete.
 * The key-based Fetch overloads turn the same four values into clause parameters, and the
 * parameter-list overload then asks the adapter for the entity. Wert is a nullable decimal with a
 * non-nullable twin, and the three flags use the short encoding of -1 for true and 0 for false.
 */
using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Serializable and without instance fields; all state sits in the base field store.
    /// </summary>
    [Serializable]
    public class PpsKalkObjektSchemaPlatzItem : EntityItem
    {
        #region Field-Name-Constants

        /// <summary>表示属性Kalk-idID的常量</summary>
        public const string KalkIdFieldID = "KalkId";

        /// <summary>表示属性Kalk-IndexID的常量</summary>
        public const string KalkIndexFieldID = "KalkIndex";

        /// <summary>表示属性PlatzhalterID的常量</summary>
        public const string PlatzhalterFieldID = "Platzhalter";

        /// <summary>表示属性MandantID的常量</summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>表示属性BezeichnungID的常量</summary>
        public const string BezeichnungFieldID = "Bezeichnung";

        /// <summary>表示属性WertID的常量</summary>
        public const string WertFieldID = "Wert";

        /// <summary>表示属性FixwertID的常量</summary>
        public const string FixwertFieldID = "Fixwert";

        /// <summary>表示属性WertAustauschID的常量</summary>
        public const string WertAustauschFieldID = "WertAustausch";

        /// <summary>表示属性VorgabewertID的常量</summary>
        public const string VorgabewertFieldID = "Vorgabewert";

        /// <summary>表示属性TimestampID的常量</summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion

        #region Constructors

        public PpsKalkObjektSchemaPlatzItem() { }

        /// <summary>
        /// The key values are stored as given; nothing here checks platzhalter for null or empty,
        /// even though it is part of the key.
        /// </summary>
        public PpsKalkObjektSchemaPlatzItem(int kalkId, int kalkIndex, string platzhalter, short mandant)
        {
            KalkId = kalkId;
            KalkIndex = kalkIndex;
            Platzhalter = platzhalter;
            Mandant = mandant;
        }

        /// <summary>
        /// Copying is left entirely to the base Clone.
        /// </summary>
        public PpsKalkObjektSchemaPlatzItem(PpsKalkObjektSchemaPlatzItem source)
        {
            Clone(source);
        }
        #endregion

        #region Direct mapped properties

        /// <summary>获取或者设置称为Kalk-id的属性</summary>
        public int KalkId
        {
            get { return GetInt32(KalkIdFieldID); }
            set { this[KalkIdFieldID] = value; }
        }

        /// <summary>获取或者设置称为Kalk-Index的属性</summary>
        public int KalkIndex
        {
            get { return GetInt32(KalkIndexFieldID); }
            set { this[KalkIndexFieldID] = value; }
        }

        /// <summary>获取或者设置称为Platzhalter的属性</summary>
        public string Platzhalter
        {
            // Read through GetString with no nullable twin. It is the only string among the four
            // key values passed to Fetch, Delete and the set's FindItem.
            get { return GetString(PlatzhalterFieldID); }
            set { this[PlatzhalterFieldID] = value; }
        }

        /// <summary>获取或者设置称为Mandant的属性</summary>
        public short Mandant
        {
            // Same short Mandant key as in the other items, so only values from -32768 to 32767
            // can be addressed.
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>获取或者设置称为Bezeichnung的属性</summary>
        public string Bezeichnung
        {
            // Bezeichnung pairs with BezeichnungValue below, which reads the same field through
            // GetString.
            get { return GetNullableString(BezeichnungFieldID); }
            set { this[BezeichnungFieldID] = value; }
        }

        /// <summary>获取称为Bezeichnung的属性值, 该属性的值不能为空</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string BezeichnungValue
        {
            get { return GetString(BezeichnungFieldID); }
        }

        /// <summary>获取或者设置称为Wert的属性</summary>
        public decimal? Wert
        {
            // As a nullable decimal, Wert keeps null distinct from 0, while WertValue reads the
            // same name through GetDecimal.
            get { return GetNullableDecimal(WertFieldID); }
            set { this[WertFieldID] = value; }
        }

        /// <summary>获取称为Wert的属性值, 该属性的值不能为空</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal WertValue
        {
            // Check Wert for null before relying on this value; Browsable(false) keeps it out of
            // property grids.
            get { return GetDecimal(WertFieldID); }
        }

        /// <summary>获取或者设置称为Fixwert的属性</summary>
        public bool Fixwert
        {
            // Convert.ToBoolean maps any non-zero short to true, so a stored -1 or 1 reads true
            // and only 0 reads false.
            get { return Convert.ToBoolean(GetInt16(FixwertFieldID)); }
            set
            {
                // Writes -1 for true and 0 for false; WertAustausch and Vorgabewert below use
                // exactly the same encoding.
                if (value == true)
                {
                    this[FixwertFieldID] = (short)-1;
                }
                else
                {
                    this[FixwertFieldID] = (short)0;
                }
            }
        }

        /// <summary>获取或者设置称为WertAustausch的属性</summary>
        public bool WertAustausch
        {
            get { return Convert.ToBoolean(GetInt16(WertAustauschFieldID)); }
            set
            {
                if (value == true)
                {
                    this[WertAustauschFieldID] = (short)-1;
                }
                else
                {
                    this[WertAustauschFieldID] = (short)0;
                }
            }
        }

        /// <summary>获取或者设置称为Vorgabewert的属性</summary>
        public bool Vorgabewert
        {
            get { return Convert.ToBoolean(GetInt16(VorgabewertFieldID)); }
            set
            {
                if (value == true)
                {
                    this[VorgabewertFieldID] = (short)-1;
                }
                else
                {
                    this[VorgabewertFieldID] = (short)0;
                }
            }
        }

        /// <summary>获取或者设置称为Timestamp的属性</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            // Hidden from property grids and never assigned by this class itself.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        #endregion

        /// <summary>重载基类方法, 返回实体的类型</summary>
        public override Type EntityType
        {
            // Returns the concrete type, not GetType(), so a subclass reports this type unless it
            // overrides the property too.
            get { return typeof(PpsKalkObjektSchemaPlatzItem); }
        }

        #region Static shortcut methods

        /// <summary>创建指定类型的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="kalkId">Kalk-id</param>
        /// <param name="kalkIndex">Kalk-Index</param>
        /// <param name="platzhalter">Platzhalter</param>
        /// <param name="mandant">Mandant</param>
        /// <returns>新创建的实体对象</returns>
        public static PpsKalkObjektSchemaPlatzItem Create(IEntityAdapter adapter, int kalkId, int kalkIndex,
            string platzhalter, short mandant)
        {
            // Builds the entity in memory with its key and adapter; nothing is fetched or written
            // here.
            return new PpsKalkObjektSchemaPlatzItem(kalkId, kalkIndex, platzhalter, mandant)
            {
                Adapter = adapter
            };
        }

        /// <summary>根据主键读取指定的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="kalkId">Kalk-id</param>
        /// <param name="kalkIndex">Kalk-Index</param>
        /// <param name="platzhalter">Platzhalter</param>
        /// <param name="mandant">Mandant</param>
        /// <returns>读取的实体对象</returns>
        public static PpsKalkObjektSchemaPlatzItem Fetch(IEntityAdapter adapter, int kalkId, int kalkIndex,
            string platzhalter, short mandant)
        {
            // Passes false for uncommittedSnapshot to the full overload.
            return Fetch(adapter, kalkId, kalkIndex, platzhalter, mandant, false);
        }

        /// <summary>根据主键读取指定的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="kalkId">Kalk-id</param>
        /// <param name="kalkIndex">Kalk-Index</param>
        /// <param name="platzhalter">Platzhalter</param>
        /// <param name="mandant">Mandant</param>
        /// <param name="uncommittedSnapshot">设置为<c>true</c>将读取未提交的快照。</param>
        /// <returns>读取的实体对象</returns>
        public static PpsKalkObjektSchemaPlatzItem Fetch(IEntityAdapter adapter, int kalkId, int kalkIndex,
            string platzhalter, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(KalkIdFieldID, kalkId);
            parameters.AddClauseParameter(KalkIndexFieldID, kalkIndex);
            // Unlike the other three key clauses, this one is a string, so it must match the
            // stored Platzhalter exactly as the adapter compares it.
            parameters.AddClauseParameter(PlatzhalterFieldID, platzhalter);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>根据指定的查询参数读取实体．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="parameters">查询参数</param>
        /// <returns>读取的实体对象</returns>
        public static PpsKalkObjektSchemaPlatzItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // A null result casts through as null; any other returned type throws
            // InvalidCastException.
            return (PpsKalkObjektSchemaPlatzItem) adapter.Fetch<PpsKalkObjektSchemaPlatzItem>(parameters);
        }

        /// <summary>根据主键删除指定的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="kalkId">Kalk-id</param>
        /// <param name="kalkIndex">Kalk-Index</param>
        /// <param name="platzhalter">Platzhalter</param>
        /// <param name="mandant">Mandant</param>
        /// <returns>实体对象删除成功返回<c>true</c>，否则返回<c>false</c></returns>
        public static bool Delete(IEntityAdapter adapter, int kalkId, int kalkIndex, string platzhalter, short mandant)
        {
            // A key-only entity with no Timestamp or other columns is handed straight to
            // TryDelete, and only its IsSucceeded flag is returned.
            var entity = new PpsKalkObjektSchemaPlatzItem(kalkId, kalkIndex, platzhalter, mandant);
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion

        /// <summary>
        /// Empty because this entity has no child collections whose keys it would need to copy
        /// down.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }
}
