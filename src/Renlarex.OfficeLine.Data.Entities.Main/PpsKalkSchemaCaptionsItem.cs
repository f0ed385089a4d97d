/*
 * Maps a row keyed by Variable alone onto the EntityItem field store, with a nullable Bezeichnung,
 * a Reserviert flag and a Timestamp. Create, Fetch and Delete each work from that single key:
 * Fetch sends it as one clause parameter, and Delete hands a key-only entity to TryDelete. Unlike
 * the other items in these files, the key passed around here never includes a Mandant.
 */
using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// ps_KalkSchemaCaptions 表的实体类型类
    /// </summary>
    [Serializable]
    public class PpsKalkSchemaCaptionsItem : EntityItem
    {
               #region Field-Name-Constants
        /// <summary>表示属性VariableID的常量</summary>
        public const string VariableFieldID = "Variable";
        /// <summary>表示属性BezeichnungID的常量</summary>
        public const string BezeichnungFieldID = "Bezeichnung";
        /// <summary>表示属性ReserviertID的常量</summary>
        public const string ReserviertFieldID = "Reserviert";
        /// <summary>表示属性TimestampID的常量</summary>
        public const string TimestampFieldID = "Timestamp";
        #endregion
        #region Constructors
        public PpsKalkSchemaCaptionsItem() { }
        /// <summary>
        /// Sets only the Variable key, through its property setter.
        /// </summary>
        public PpsKalkSchemaCaptionsItem(string variable)
        {
            Variable = variable;
        }
        /// <summary>
        /// Copying is delegated to the base Clone.
        /// </summary>
        public PpsKalkSchemaCaptionsItem(PpsKalkSchemaCaptionsItem source)
        {
            Clone(source);
        }
        #endregion
               #region Direct mapped properties
        /// <summary>获取或者设置称为Variable的属性</summary>
        public string Variable
        {
            // The key is read through GetString and has no nullable twin.
            get { return GetString(VariableFieldID);}
            set { this[VariableFieldID] = value; }
        }
        /// <summary>获取或者设置称为Bezeichnung的属性</summary>
        public string Bezeichnung
        {
            // Bezeichnung pairs with BezeichnungValue below, which reads the same field through
            // GetString.
            get { return GetNullableString(BezeichnungFieldID);}
            set { this[BezeichnungFieldID] = value; }
        }

        /// <summary>获取称为Bezeichnung的属性值, 该属性的值不能为空</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string BezeichnungValue
        {
            // Check Bezeichnung for null first when the column may be empty; Browsable(false)
            // hides this twin from property grids.
            get { return GetString(BezeichnungFieldID);}
        }

        /// <summary>获取或者设置称为Reserviert的属性</summary>
        public bool Reserviert
        {
            // Convert.ToBoolean treats any non-zero short as true, so a stored -1 or 1 both read
            // as true.
            get {return Convert.ToBoolean(GetInt16(ReserviertFieldID));}
            set
            {
                // Writes -1 for true and 0 for false, the same encoding the other entities use for
                // their flags.
                if(value==true)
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


        /// <summary>重载基类方法, 返回实体的类型</summary>
        public override Type EntityType
        {
            // Returns the concrete type rather than GetType(), so subclasses report this type
            // unless they override the property.
            get { return typeof(PpsKalkSchemaCaptionsItem); }
        }
        #region Static shortcut methods

        /// <summary>创建指定类型的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="variable">Variable</param>
        /// <returns>新创建的实体对象</returns>
        public static PpsKalkSchemaCaptionsItem Create(IEntityAdapter adapter, string variable)
        {
            // Assigns the adapter in a separate statement instead of an object initializer; either
            // way the entity is only built in memory and nothing is fetched or written.
            var entity = new PpsKalkSchemaCaptionsItem(variable);
            entity.Adapter = adapter;
            return entity;
        }

        /// <summary>根据主键读取指定的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="variable">Variable</param>
        /// <returns>读取的实体对象</returns>
        public static PpsKalkSchemaCaptionsItem Fetch(IEntityAdapter adapter, string variable)
        {
            // Passes false for uncommittedSnapshot.
            return Fetch(adapter, variable, false);
        }

        /// <summary>根据主键读取指定的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="variable">Variable</param>
        /// <param name="uncommittedSnapshot">设置为<c>true</c>将读取未提交的快照。</param>
        /// <returns>读取的实体对象</returns>
        public static PpsKalkSchemaCaptionsItem Fetch(IEntityAdapter adapter, string variable, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // A single clause on Variable, so the lookup depends on Variable alone identifying a
            // row.
            parameters.AddClauseParameter(VariableFieldID, variable);
            return Fetch(adapter, parameters);
        }

        /// <summary>根据指定的查询参数读取实体．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="parameters">查询参数</param>
        /// <returns>读取的实体对象</returns>
        public static PpsKalkSchemaCaptionsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // A null result casts through as null; any other returned type throws
            // InvalidCastException.
            return (PpsKalkSchemaCaptionsItem)adapter.Fetch<PpsKalkSchemaCaptionsItem>(parameters);
        }

        /// <summary>根据主键删除指定的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="variable">Variable</param>
        /// <returns>实体对象删除成功返回<c>true</c>，否则返回<c>false</c></returns>
        public static bool Delete(IEntityAdapter adapter,string variable)
        {
            // The entity carries only the Variable key, and only TryDelete's IsSucceeded flag is
            // returned.
            var entity = new PpsKalkSchemaCaptionsItem(variable);
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion

        /// <summary>
        /// Empty because this entity has no child collections to keep in step.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }
}
