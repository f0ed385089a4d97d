/*
 * Maps a header row keyed by KalkSchema and Mandant onto the EntityItem field store, and exposes
 * its PpsKalkSchemaPosItem rows as a child collection built on first use. The first read of
 * RelatedPpsKalkSchemaPos either creates an empty set for a new entity or fetches the rows
 * matching this entity's KalkSchema and Mandant, then caches that set in the Container.
 * UpdateConstrainedData copies the same two key values onto any PpsKalkSchemaPosItem child. Static
 * Create, Fetch and Delete helpers work from the two key values, as in the other items.
 */
using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class PpsKalkSchemaKopfItem : EntityItem
    {
        #region Field-Name-Constants

        /// <summary>表示属性KalkSchemaID的常量</summary>
        public const string KalkSchemaFieldID = "KalkSchema";

        /// <summary>表示属性MandantID的常量</summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>表示属性BeschreibungID的常量</summary>
        public const string BeschreibungFieldID = "Beschreibung";

        /// <summary>表示属性ReserviertID的常量</summary>
        public const string ReserviertFieldID = "Reserviert";

        /// <summary>表示属性TimestampID的常量</summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion

        #region Constructors

        public PpsKalkSchemaKopfItem() { }

        /// <summary>
        /// Sets only the two key columns, through the property setters.
        /// </summary>
        public PpsKalkSchemaKopfItem(string kalkSchema, short mandant)
        {
            KalkSchema = kalkSchema;
            Mandant = mandant;
        }

        public PpsKalkSchemaKopfItem(PpsKalkSchemaKopfItem source)
        {
            // Copying is delegated to the base Clone; whether the cached child collection is
            // copied is decided there.
            Clone(source);
        }
        #endregion

        #region Direct mapped properties

        /// <summary>获取或者设置称为KalkSchema的属性</summary>
        public string KalkSchema
        {
            // The string key is read through GetString and has no nullable twin.
            get { return GetString(KalkSchemaFieldID); }
            set { this[KalkSchemaFieldID] = value; }
        }

        /// <summary>获取或者设置称为Mandant的属性</summary>
        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>获取或者设置称为Beschreibung的属性</summary>
        public string Beschreibung
        {
            // Beschreibung pairs with BeschreibungValue below, which reads the same field through
            // GetString.
            get { return GetNullableString(BeschreibungFieldID); }
            set { this[BeschreibungFieldID] = value; }
        }

        /// <summary>获取称为Beschreibung的属性值, 该属性的值不能为空</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string BeschreibungValue
        {
            get { return GetString(BeschreibungFieldID); }
        }

        /// <summary>获取或者设置称为Reserviert的属性</summary>
        public bool Reserviert
        {
            // Convert.ToBoolean reads any non-zero short as true, so a stored -1 or 1 both give
            // true.
            get { return Convert.ToBoolean(GetInt16(ReserviertFieldID)); }
            set
            {
                // Writes -1 for true and 0 for false.
                if (value == true)
                {
                    this[ReserviertFieldID] = (short)-1;
                }
                else
                {
                    this[ReserviertFieldID] = (short)0;
                }
            }
        }
        /// <summary>获取或者设置称为Timestamp的属性</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            // Hidden from property grids; this class never assigns it.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        #endregion
        #region Typed collection properties
        /// <summary>
        /// 获取称为"RelatedPpsKalkSchemaPos"的属性
        /// </summary>
        [TypeContained(typeof(PpsKalkSchemaPosItem))]
        public PpsKalkSchemaPosSet RelatedPpsKalkSchemaPos
        {
            get
            {
                // Looks in the Container's child cache first; the cast assumes anything stored
                // under this name is a PpsKalkSchemaPosSet.
                var childCollection = (PpsKalkSchemaPosSet)Container.GetChild("RelatedPpsKalkSchemaPos");
                if (childCollection == null)
                {
                    // The set is loaded only on first access, and State is checked only then. A
                    // set created while the entity was New therefore stays the cached empty set
                    // even after the entity is saved.
                    childCollection = GetRelatedPpsKalkSchemaPos();
                    // Links the set back to this header before it is cached.
                    childCollection.Parent = this;
                    // Cached under the same name the lookup above uses; a different string here
                    // would cause a fresh load on every read.
                    Container.AddChild("RelatedPpsKalkSchemaPos", childCollection);
                }
                return childCollection;
            }
        }
        #endregion

        /// <summary>重载基类方法, 返回实体的类型</summary>
        public override Type EntityType
        {
            get { return typeof(PpsKalkSchemaKopfItem); }
        }

        #region Static shortcut methods

        /// <summary>创建指定类型的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="kalkSchema">KalkSchema</param>
        /// <param name="mandant">Mandant</param>
        /// <returns>新创建的实体对象</returns>
        public static PpsKalkSchemaKopfItem Create(IEntityAdapter adapter, string kalkSchema, short mandant)
        {
            // Builds the entity in memory with its key and adapter; nothing is fetched or written
            // here.
            return new PpsKalkSchemaKopfItem(kalkSchema, mandant) { Adapter = adapter };
        }

        /// <summary>根据主键读取指定的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="kalkSchema">KalkSchema</param>
        /// <param name="mandant">Mandant</param>
        /// <returns>读取的实体对象</returns>
        public static PpsKalkSchemaKopfItem Fetch(IEntityAdapter adapter, string kalkSchema, short mandant)
        {
            // Passes false for uncommittedSnapshot.
            return Fetch(adapter, kalkSchema, mandant, false);
        }

        /// <summary>根据主键读取指定的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="kalkSchema">KalkSchema</param>
        /// <param name="mandant">Mandant</param>
        /// <param name="uncommittedSnapshot">设置为<c>true</c>将读取未提交的快照。</param>
        /// <returns>读取的实体对象</returns>
        public static PpsKalkSchemaKopfItem Fetch(IEntityAdapter adapter, string kalkSchema, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Two clauses, one per key column, named by the same constants the properties use.
            parameters.AddClauseParameter(KalkSchemaFieldID, kalkSchema);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>根据指定的查询参数读取实体．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="parameters">查询参数</param>
        /// <returns>读取的实体对象</returns>
        public static PpsKalkSchemaKopfItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // A null result casts through as null; any other returned type throws
            // InvalidCastException.
            return (PpsKalkSchemaKopfItem)adapter.Fetch<PpsKalkSchemaKopfItem>(parameters);
        }

        /// <summary>根据主键删除指定的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="kalkSchema">KalkSchema</param>
        /// <param name="mandant">Mandant</param>
        /// <returns>实体对象删除成功返回<c>true</c>，否则返回<c>false</c></returns>
        public static bool Delete(IEntityAdapter adapter, string kalkSchema, short mandant)
        {
            // The entity carries only the two key values, and only TryDelete's IsSucceeded flag is
            // returned; the cached child collection plays no part in it.
            var entity = new PpsKalkSchemaKopfItem(kalkSchema, mandant);
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion

        /// <summary>
        /// Not cached: each call either builds a new empty set or runs a new fetch, regardless of
        /// what RelatedPpsKalkSchemaPos already holds.
        /// </summary>
        public PpsKalkSchemaPosSet GetRelatedPpsKalkSchemaPos()
        {
            // A New entity returns an empty set without calling the adapter.
            if (State == EntityDataState.New)
            {
                return new PpsKalkSchemaPosSet();
            }
            // Passes this entity's own KalkSchema and Mandant, and does not request the
            // uncommitted snapshot.
            return PpsKalkSchemaPosSet.Fetch(Adapter, KalkSchema, Mandant, false);
        }

        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            // Overwrites the child's key columns with this header's values. For example, a
            // position added under header KalkSchema "A" and Mandant 2 gets "A" and 2 whatever it
            // held before. Children of any other type are left untouched.
            if (childEntity is PpsKalkSchemaPosItem)
            {
                ((PpsKalkSchemaPosItem)childEntity).KalkSchema = KalkSchema;
                ((PpsKalkSchemaPosItem)childEntity).Mandant = Mandant;
                return;
            }
        }
    }
}
