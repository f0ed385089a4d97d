/*
 * Maps one row, keyed by KalkId, KalkIndex, SchemaPosId and Mandant, onto the field store held by
 * the EntityItem base, so every property reads and writes through a string field name rather than
 * a backing field. The key constructor and the static Create, Fetch and Delete helpers all work
 * from those four values. Fetch turns them into clause parameters and hands them to the adapter,
 * while Delete builds an entity carrying only the key and asks the adapter to remove it. Flags are
 * stored as short values, -1 for true and 0 for false, and most nullable columns come with a
 * non-nullable Value twin that reads the same field.
 */
using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Marked Serializable and declares no instance fields, so all of its state lives in the values
    /// the base stores under the field-name constants below.
    /// </summary>
    [Serializable]
    public class PpsKalkObjektSchemaItem : EntityItem
    {
        #region Field-Name-Constants

        /// <summary>表示属性Kalk-idID的常量</summary>
        public const string KalkIdFieldID = "KalkId";

        /// <summary>表示属性Kalk-IndexID的常量</summary>
        public const string KalkIndexFieldID = "KalkIndex";

        /// <summary>表示属性SchemaPosIdID的常量</summary>
        public const string SchemaPosIdFieldID = "SchemaPosId";

        /// <summary>表示属性MandantID的常量</summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>表示属性SchemaPosID的常量</summary>
        public const string SchemaPosFieldID = "SchemaPos";

        /// <summary>表示属性EbeneID的常量</summary>
        public const string EbeneFieldID = "Ebene";

        /// <summary>表示属性VariableID的常量</summary>
        public const string VariableFieldID = "Variable";

        /// <summary>表示属性FormelID的常量</summary>
        public const string FormelFieldID = "Formel";

        /// <summary>表示属性BezeichnungID的常量</summary>
        public const string BezeichnungFieldID = "Bezeichnung";

        /// <summary>表示属性PositionstypID的常量</summary>
        public const string PositionstypFieldID = "Positionstyp";

        /// <summary>表示属性DetailsID的常量</summary>
        public const string DetailsFieldID = "Details";

        /// <summary>表示属性TextAenderbarID的常量</summary>
        public const string TextAenderbarFieldID = "TextAenderbar";

        /// <summary>表示属性WertAenderbarID的常量</summary>
        public const string WertAenderbarFieldID = "WertAenderbar";

        /// <summary>表示属性ParameterAenderbarID的常量</summary>
        public const string ParameterAenderbarFieldID = "ParameterAenderbar";

        /// <summary>表示属性FormelAenderbarID的常量</summary>
        public const string FormelAenderbarFieldID = "FormelAenderbar";

        /// <summary>表示属性PlatzhalterID的常量</summary>
        public const string PlatzhalterFieldID = "Platzhalter";

        /// <summary>表示属性TimestampID的常量</summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion

        #region Constructors

        /// <summary>
        /// Leaves every field unset, the key included, so the key properties must be assigned
        /// before this entity can stand for a particular row.
        /// </summary>
        public PpsKalkObjektSchemaItem() { }

        /// <summary>
        /// Sets only the four key columns, and does it through the property setters so they land in
        /// the same field store the getters read; Create and Delete both build their entities
        /// through this constructor.
        /// </summary>
        public PpsKalkObjektSchemaItem(int kalkId, int kalkIndex, int schemaPosId, short mandant)
        {
            KalkId = kalkId;
            KalkIndex = kalkIndex;
            SchemaPosId = schemaPosId;
            Mandant = mandant;
        }

        /// <summary>
        /// Copying is delegated entirely to the base Clone, so what is taken from source, and
        /// whether the Timestamp array and strings end up shared, is decided there.
        /// </summary>
        public PpsKalkObjektSchemaItem(PpsKalkObjektSchemaItem source)
        {
            Clone(source);
        }

        #endregion

        #region Direct mapped properties

        /// <summary>获取或者设置称为Kalk-id的属性</summary>
        public int KalkId
        {
            // GetInt32 reads the value stored under "KalkId"; Fetch uses the same constant as a
            // clause name, so renaming it changes both the stored field and the queried column.
            get { return GetInt32(KalkIdFieldID); }
            set { this[KalkIdFieldID] = value; }
        }

        /// <summary>获取或者设置称为Kalk-Index的属性</summary>
        public int KalkIndex
        {
            get { return GetInt32(KalkIndexFieldID); }
            set { this[KalkIndexFieldID] = value; }
        }

        /// <summary>获取或者设置称为SchemaPosId的属性</summary>
        public int SchemaPosId
        {
            // Last of the int key parts; in PpsKalkObjektSchemaPlatzItem the string Platzhalter
            // takes this place in the key.
            get { return GetInt32(SchemaPosIdFieldID); }
            set { this[SchemaPosIdFieldID] = value; }
        }

        /// <summary>获取或者设置称为Mandant的属性</summary>
        public short Mandant
        {
            // Stored as a 16-bit value, and every Fetch and Delete helper takes it as a short, so
            // only Mandant values from -32768 to 32767 can be addressed.
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>获取或者设置称为SchemaPos的属性</summary>
        public short? SchemaPos
        {
            // Reads through GetNullableInt16, so an empty column can come back as null; the setter
            // writes the nullable value, null included, under the same name.
            get { return GetNullableInt16(SchemaPosFieldID); }
            set { this[SchemaPosFieldID] = value; }
        }

        /// <summary>获取称为SchemaPos的属性值, 该属性的值不能为空</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short SchemaPosValue
        {
            // Reads the same SchemaPos field through the non-nullable GetInt16, so check SchemaPos
            // for null first when the column may be empty; Browsable(false) keeps this twin out of
            // property grids, which show only the nullable form.
            get { return GetInt16(SchemaPosFieldID); }
        }

        /// <summary>获取或者设置称为Ebene的属性</summary>
        public short? Ebene
        {
            // Same nullable and non-nullable pairing as SchemaPos, applied to the Ebene column.
            get { return GetNullableInt16(EbeneFieldID); }
            set { this[EbeneFieldID] = value; }
        }

        /// <summary>获取称为Ebene的属性值, 该属性的值不能为空</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short EbeneValue
        {
            get { return GetInt16(EbeneFieldID); }
        }

        /// <summary>获取或者设置称为Variable的属性</summary>
        public string Variable
        {
            // Strings follow the same pairing: Variable reads through GetNullableString, and
            // VariableValue below reads the same name through GetString.
            get { return GetNullableString(VariableFieldID); }
            set { this[VariableFieldID] = value; }
        }

        /// <summary>获取称为Variable的属性值, 该属性的值不能为空</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string VariableValue
        {
            get { return GetString(VariableFieldID); }
        }

        /// <summary>获取或者设置称为Formel的属性</summary>
        public string Formel
        {
            // Formel is handled only as text; nothing in this class parses or evaluates it.
            get { return GetNullableString(FormelFieldID); }
            set { this[FormelFieldID] = value; }
        }

        /// <summary>获取称为Formel的属性值, 该属性的值不能为空</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string FormelValue
        {
            get { return GetString(FormelFieldID); }
        }

        /// <summary>获取或者设置称为Bezeichnung的属性</summary>
        public string Bezeichnung
        {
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

        /// <summary>获取或者设置称为Positionstyp的属性</summary>
        public string Positionstyp
        {
            get { return GetNullableString(PositionstypFieldID); }
            set { this[PositionstypFieldID] = value; }
        }

        /// <summary>获取称为Positionstyp的属性值, 该属性的值不能为空</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string PositionstypValue
        {
            get { return GetString(PositionstypFieldID); }
        }

        /// <summary>获取或者设置称为Details的属性</summary>
        public bool Details
        {
            // Convert.ToBoolean turns any non-zero short into true, so a stored -1 or 1 both read
            // as true and only 0 reads false.
            get { return Convert.ToBoolean(GetInt16(DetailsFieldID)); }
            set
            {
                // The flag is persisted as a short rather than a bool: true is written as -1 and
                // false as 0, so a value set here reads back unchanged through the getter.
                if (value == true)
                {
                    this[DetailsFieldID] = (short)-1;
                }
                else
                {
                    this[DetailsFieldID] = (short)0;
                }
            }
        }

        /// <summary>获取或者设置称为TextAenderbar的属性</summary>
        public bool TextAenderbar
        {
            // TextAenderbar, WertAenderbar, ParameterAenderbar and FormelAenderbar all repeat the
            // Details encoding: write -1 or 0, and read any non-zero value as true.
            get { return Convert.ToBoolean(GetInt16(TextAenderbarFieldID)); }
            set
            {
                if (value == true)
                {
                    this[TextAenderbarFieldID] = (short)-1;
                }
                else
                {
                    this[TextAenderbarFieldID] = (short)0;
                }
            }
        }

        /// <summary>获取或者设置称为WertAenderbar的属性</summary>
        public bool WertAenderbar
        {
            get { return Convert.ToBoolean(GetInt16(WertAenderbarFieldID)); }
            set
            {
                if (value == true)
                {
                    this[WertAenderbarFieldID] = (short)-1;
                }
                else
                {
                    this[WertAenderbarFieldID] = (short)0;
                }
            }
        }

        /// <summary>获取或者设置称为ParameterAenderbar的属性</summary>
        public bool ParameterAenderbar
        {
            get { return Convert.ToBoolean(GetInt16(ParameterAenderbarFieldID)); }
            set
            {
                if (value == true)
                {
                    this[ParameterAenderbarFieldID] = (short)-1;
                }
                else
                {
                    this[ParameterAenderbarFieldID] = (short)0;
                }
            }
        }

        /// <summary>获取或者设置称为FormelAenderbar的属性</summary>
        public bool FormelAenderbar
        {
            get { return Convert.ToBoolean(GetInt16(FormelAenderbarFieldID)); }
            set
            {
                if (value == true)
                {
                    this[FormelAenderbarFieldID] = (short)-1;
                }
                else
                {
                    this[FormelAenderbarFieldID] = (short)0;
                }
            }
        }

        /// <summary>获取或者设置称为Platzhalter的属性</summary>
        public string Platzhalter
        {
            // Nullable here, whereas PpsKalkObjektSchemaPlatzItem uses a field with the same name
            // as part of its key and reads it through GetString.
            get { return GetNullableString(PlatzhalterFieldID); }
            set { this[PlatzhalterFieldID] = value; }
        }

        /// <summary>获取称为Platzhalter的属性值, 该属性的值不能为空</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string PlatzhalterValue
        {
            get { return GetString(PlatzhalterFieldID); }
        }

        /// <summary>获取或者设置称为Timestamp的属性</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            // Hidden from property grids. Nothing in this class assigns it, so its value comes
            // only from whatever the adapter or a caller stores.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        #endregion

        /// <summary>重载基类方法, 返回实体的类型</summary>
        public override Type EntityType
        {
            // Returns the concrete type rather than GetType(), so a subclass would still report
            // PpsKalkObjektSchemaItem unless it overrides this as well.
            get { return typeof(PpsKalkObjektSchemaItem); }
        }

        #region Static shortcut methods

        /// <summary>创建指定类型的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="kalkId">Kalk-id</param>
        /// <param name="kalkIndex">Kalk-Index</param>
        /// <param name="schemaPosId">SchemaPosId</param>
        /// <param name="mandant">Mandant</param>
        /// <returns>新创建的实体对象</returns>
        public static PpsKalkObjektSchemaItem Create(IEntityAdapter adapter, int kalkId, int kalkIndex, int schemaPosId,
            short mandant)
        {
            // Only builds the object in memory and attaches the adapter; the adapter is not
            // called, so nothing reaches the database in this method.
            return new PpsKalkObjektSchemaItem(kalkId, kalkIndex, schemaPosId, mandant)
            {
                Adapter = adapter
            };
        }

        /// <summary>根据主键读取指定的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="kalkId">Kalk-id</param>
        /// <param name="kalkIndex">Kalk-Index</param>
        /// <param name="schemaPosId">SchemaPosId</param>
        /// <param name="mandant">Mandant</param>
        /// <returns>读取的实体对象</returns>
        public static PpsKalkObjektSchemaItem Fetch(IEntityAdapter adapter, int kalkId, int kalkIndex, int schemaPosId,
            short mandant)
        {
            // Passes false for uncommittedSnapshot, so a plain key lookup never asks for the
            // uncommitted snapshot.
            return Fetch(adapter, kalkId, kalkIndex, schemaPosId, mandant, false);
        }

        /// <summary>根据主键读取指定的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="kalkId">Kalk-id</param>
        /// <param name="kalkIndex">Kalk-Index</param>
        /// <param name="schemaPosId">SchemaPosId</param>
        /// <param name="mandant">Mandant</param>
        /// <param name="uncommittedSnapshot">设置为<c>true</c>将读取未提交的快照。</param>
        /// <returns>读取的实体对象</returns>
        public static PpsKalkObjektSchemaItem Fetch(IEntityAdapter adapter, int kalkId, int kalkIndex, int schemaPosId,
            short mandant,
            bool uncommittedSnapshot)
        {
            // Builds one equality clause per key column, named by the same constants the
            // properties use. For example, KalkId 12, KalkIndex 1, SchemaPosId 5 and Mandant 3
            // give four clause parameters carrying those values.
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(KalkIdFieldID, kalkId);
            parameters.AddClauseParameter(KalkIndexFieldID, kalkIndex);
            parameters.AddClauseParameter(SchemaPosIdFieldID, schemaPosId);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>根据指定的查询参数读取实体．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="parameters">查询参数</param>
        /// <returns>读取的实体对象</returns>
        public static PpsKalkObjektSchemaItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The explicit cast passes a null result through as null, and throws
            // InvalidCastException if the adapter returns an object of any other type.
            return (PpsKalkObjektSchemaItem) adapter.Fetch<PpsKalkObjektSchemaItem>(parameters);
        }

        /// <summary>根据主键删除指定的实体对象．</summary>
        /// <param name="adapter">数据库适配对象</param>
        /// <param name="kalkId">Kalk-id</param>
        /// <param name="kalkIndex">Kalk-Index</param>
        /// <param name="schemaPosId">SchemaPosId</param>
        /// <param name="mandant">Mandant</param>
        /// <returns>实体对象删除成功返回<c>true</c>，否则返回<c>false</c></returns>
        public static bool Delete(IEntityAdapter adapter, int kalkId, int kalkIndex, int schemaPosId, short mandant)
        {
            // This entity carries only the four key values and no Timestamp, and it goes to
            // TryDelete without a prior Fetch.
            var entity = new PpsKalkObjektSchemaItem(kalkId, kalkIndex, schemaPosId, mandant);
            // Only the IsSucceeded flag of TryDelete's result is returned; any other detail in
            // that result is dropped.
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion

        /// <summary>
        /// Left empty because this entity has no child collections whose key columns would need
        /// copying from the parent, unlike PpsKalkSchemaKopfItem.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }
}
