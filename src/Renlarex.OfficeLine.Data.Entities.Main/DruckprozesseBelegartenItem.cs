/*
 * Maps one DruckprozesseBelegartenItem record, which is identified by the three-part key
 * Druckprozess, Typ and Belegkennzeichen instead of a single TAN. Typed properties read and write
 * named fields of the EntityItem base. Nullable fields come in pairs: a nullable property, plus a
 * hidden read-only ...Value property that reads the same field through the non-nullable getter.
 * Create, Fetch and Delete each take all three key parts, and Fetch turns them into three clause
 * parameters for the adapter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities.Main;
    using System;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;

    [Serializable]
    public class DruckprozesseBelegartenItem : EntityItem
    {
        /// <summary>
        /// The accessors below use matching string literals rather than these constants, so a
        /// renamed field must be changed in both places.
        /// </summary>
        public const string TypFieldID = "Typ";
        public const string DruckprozessFieldID = "Druckprozess";
        public const string BelegkennzeichenFieldID = "Belegkennzeichen";
        public const string StandardFieldID = "Standard";
        public const string FormularvarianteFieldID = "Formularvariante";
        public const string TimestampFieldID = "Timestamp";

        public DruckprozesseBelegartenItem()
        {
        }

        /// <summary>
        /// Sets all three key fields. Create and Delete both rely on this constructor to build an
        /// item from the key alone.
        /// </summary>
        public DruckprozesseBelegartenItem(int druckprozess, short typ, string belegkennzeichen)
        {
            this.Druckprozess = druckprozess;
            this.Typ = typ;
            this.Belegkennzeichen = belegkennzeichen;
        }

        /// <summary>
        /// Copy constructor. Unlike the TAN-keyed items, no field is reset after Clone, so the copy
        /// keeps the source's Druckprozess, Typ and Belegkennzeichen.
        /// </summary>
        public DruckprozesseBelegartenItem(DruckprozesseBelegartenItem source)
        {
            base.Clone(source);
        }

        public short Typ
        {
            get
            {
                return base.GetInt16("Typ");
            }
            set
            {
                base["Typ"] = value;
            }
        }

        public int Druckprozess
        {
            get
            {
                return base.GetInt32("Druckprozess");
            }
            set
            {
                base["Druckprozess"] = value;
            }
        }

        public string Belegkennzeichen
        {
            get
            {
                return base.GetString("Belegkennzeichen");
            }
            set
            {
                base["Belegkennzeichen"] = value;
            }
        }

        /// <summary>
        /// Nullable short read through GetNullableInt16. Assigning null passes null straight to the
        /// field indexer.
        /// </summary>
        public short? Standard
        {
            get
            {
                return base.GetNullableInt16("Standard");
            }
            set
            {
                base["Standard"] = value;
            }
        }

        /// <summary>
        /// Read-only view of the same Standard field through GetInt16, hidden from designers and
        /// binding. Changes go through Standard.
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
        public short StandardValue
        {
            get
            {
                return base.GetInt16("Standard");
            }
        }

        public string Formularvariante
        {
            get
            {
                return base.GetNullableString("Formularvariante");
            }
            set
            {
                base["Formularvariante"] = value;
            }
        }

        /// <summary>
        /// Works like StandardValue: it reads Formularvariante through GetString instead of
        /// GetNullableString and has no setter.
        /// </summary>
        [Browsable(false), HiddenForDataBinding]
        public string FormularvarianteValue
        {
            get
            {
                return base.GetString("Formularvariante");
            }
        }

        /// <summary>
        /// Raw byte field kept out of property grids and binding by its two attributes.
        /// </summary>
        [Browsable(false), HiddenForDataBinding]
        public byte[] Timestamp
        {
            get
            {
                return base.GetBytes("Timestamp");
            }
            set
            {
                base["Timestamp"] = value;
            }
        }

        public override Type EntityType
        {
            get
            {
                return typeof(DruckprozesseBelegartenItem);
            }
        }

        /// <summary>
        /// Builds the item in memory from the three key parts and attaches the adapter for later
        /// calls.
        /// </summary>
        public static DruckprozesseBelegartenItem Create(IEntityAdapter adapter, int druckprozess, short typ, string belegkennzeichen)
        {
            return new DruckprozesseBelegartenItem(druckprozess, typ, belegkennzeichen) { Adapter = adapter };
        }

        public static DruckprozesseBelegartenItem Fetch(IEntityAdapter adapter, int druckprozess, short typ, string belegkennzeichen)
        {
            return Fetch(adapter, druckprozess, typ, belegkennzeichen, false);
        }

        /// <summary>
        /// All three key parts become clause parameters, so the query matches on Druckprozess, Typ
        /// and Belegkennzeichen together. A partial key cannot be passed through this overload.
        /// </summary>
        public static DruckprozesseBelegartenItem Fetch(IEntityAdapter adapter, int druckprozess, short typ, string belegkennzeichen, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("Druckprozess", druckprozess);
            parameters.AddClauseParameter("Typ", typ);
            parameters.AddClauseParameter("Belegkennzeichen", belegkennzeichen);
            return Fetch(adapter, parameters);
        }

        public static DruckprozesseBelegartenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<DruckprozesseBelegartenItem>(parameters);
        }

        /// <summary>
        /// Needs the complete key. The item passed to TryDelete carries only the three key fields,
        /// and the caller receives only the IsSucceeded flag.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int druckprozess, short typ, string belegkennzeichen)
        {
            DruckprozesseBelegartenItem item = new DruckprozesseBelegartenItem(druckprozess, typ, belegkennzeichen);
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// Empty override: no key values are passed down to child entities.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }
}
