/*
 * Maps one DruckprozesseDruckbelege2Item record and acts as the parent of
 * DruckprozesseDruckbelegeBenutzer2Item records, which link back through their DruckbelegTAN
 * field. Typed properties read and write named fields of the EntityItem base, and several short
 * fields are exposed as booleans with a -1/0 encoding. RelatedDruckprozesseDruckbelegeBenutzer2
 * builds the child set once through GetRelatedDruckprozesseDruckbelegeBenutzer2 and caches it in
 * the base Container. UpdateConstrainedData copies this item's TAN into each child of that type
 * that is handed to it. DruckprozessTAN is the field DruckprozesseDruckbelege2Set filters on.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities.Main;

    [Serializable]
    public class DruckprozesseDruckbelege2Item : EntityItem
    {
        /// <summary>
        /// The accessors and the child-set lookup below use matching string literals rather than
        /// these constants, so a renamed field must be changed in every place.
        /// </summary>
        public const string TANFieldID = "TAN";
        public const string DruckprozessTANFieldID = "DruckprozessTAN";
        public const string DruckindexFieldID = "Druckindex";
        public const string BemerkungFieldID = "Bemerkung";
        public const string BerichtNameFieldID = "BerichtName";
        public const string DruckmodusFieldID = "Druckmodus";
        public const string WartenFieldID = "Warten";
        public const string ExemplareFieldID = "Exemplare";
        public const string IstHauptbelegFieldID = "IstHauptbeleg";
        public const string IstErstesExemplarEinOriginalFieldID = "IstErstesExemplarEinOriginal";
        public const string TimestampFieldID = "Timestamp";

        public DruckprozesseDruckbelege2Item()
        {
        }

        public DruckprozesseDruckbelege2Item(int tAN)
        {
            this.TAN = tAN;
        }

        /// <summary>
        /// Copy constructor. Clone takes over the fields, then TAN is reset to 0 so that the copy
        /// does not carry the source's key, while DruckprozessTAN is kept.
        /// </summary>
        public DruckprozesseDruckbelege2Item(DruckprozesseDruckbelege2Item source)
        {
            base.Clone(source);
            this.TAN = 0;
        }

        public int TAN
        {
            get
            {
                return base.GetInt32("TAN");
            }
            set
            {
                base["TAN"] = value;
            }
        }

        public int DruckprozessTAN
        {
            get
            {
                return base.GetInt32("DruckprozessTAN");
            }
            set
            {
                base["DruckprozessTAN"] = value;
            }
        }

        public short Druckindex
        {
            get
            {
                return base.GetInt16("Druckindex");
            }
            set
            {
                base["Druckindex"] = value;
            }
        }

        /// <summary>
        /// Bemerkung and BemerkungValue read the same field. The public property uses
        /// GetNullableString and accepts null; the hidden one uses GetString and has no setter.
        /// </summary>
        public string Bemerkung
        {
            get
            {
                return base.GetNullableString("Bemerkung");
            }
            set
            {
                base["Bemerkung"] = value;
            }
        }

        [Browsable(false), HiddenForDataBinding]
        public string BemerkungValue
        {
            get
            {
                return base.GetString("Bemerkung");
            }
        }

        public string BerichtName
        {
            get
            {
                return base.GetString("BerichtName");
            }
            set
            {
                base["BerichtName"] = value;
            }
        }

        public short Druckmodus
        {
            get
            {
                return base.GetInt16("Druckmodus");
            }
            set
            {
                base["Druckmodus"] = value;
            }
        }

        /// <summary>
        /// Warten, IstHauptbeleg and IstErstesExemplarEinOriginal share one encoding. Any nonzero
        /// stored short reads as true, writing true stores -1, and writing false stores 0. For
        /// example, a stored 1 reads as true, and setting it back stores -1.
        /// </summary>
        public bool Warten
        {
            get
            {
                return Convert.ToBoolean(base.GetInt16("Warten"));
            }
            set
            {
                if (value)
                {
                    base["Warten"] = (short)-1;
                }
                else
                {
                    base["Warten"] = (short)0;
                }
            }
        }

        public short Exemplare
        {
            get
            {
                return base.GetInt16("Exemplare");
            }
            set
            {
                base["Exemplare"] = value;
            }
        }

        /// <summary>
        /// Same -1/0 short encoding as Warten.
        /// </summary>
        public bool IstHauptbeleg
        {
            get
            {
                return Convert.ToBoolean(base.GetInt16("IstHauptbeleg"));
            }
            set
            {
                if (value)
                {
                    base["IstHauptbeleg"] = (short)-1;
                }
                else
                {
                    base["IstHauptbeleg"] = (short)0;
                }
            }
        }

        /// <summary>
        /// Same -1/0 short encoding as Warten.
        /// </summary>
        public bool IstErstesExemplarEinOriginal
        {
            get
            {
                return Convert.ToBoolean(base.GetInt16("IstErstesExemplarEinOriginal"));
            }
            set
            {
                if (value)
                {
                    base["IstErstesExemplarEinOriginal"] = (short)-1;
                }
                else
                {
                    base["IstErstesExemplarEinOriginal"] = (short)0;
                }
            }
        }

        /// <summary>
        /// Raw byte field kept out of property grids and binding by its two attributes.
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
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
                return typeof(DruckprozesseDruckbelege2Item);
            }
        }

        /// <summary>
        /// TypeContained names the item type the child set holds. The first read builds the set,
        /// points its Parent at this item and stores it in the base Container. Later reads return
        /// that stored set instead of building a new one.
        /// </summary>
        [TypeContained(typeof(DruckprozesseDruckbelegeBenutzer2Item))]
        public DruckprozesseDruckbelegeBenutzer2Set RelatedDruckprozesseDruckbelegeBenutzer2
        {
            get
            {
                DruckprozesseDruckbelegeBenutzer2Set relatedDruckprozesseDruckbelegeBenutzer2 = (DruckprozesseDruckbelegeBenutzer2Set) base.Container.GetChild("RelatedDruckprozesseDruckbelegeBenutzer2");
                // A null from GetChild means that no set is stored under this key yet.
                if (relatedDruckprozesseDruckbelegeBenutzer2 == null)
                {
                    relatedDruckprozesseDruckbelegeBenutzer2 = this.GetRelatedDruckprozesseDruckbelegeBenutzer2();
                    // The set's Parent is set to this item before the set is stored and returned.
                    relatedDruckprozesseDruckbelegeBenutzer2.Parent = this;
                    // This key string is the same one passed to GetChild above. The two must stay
                    // equal for the stored set to be the one that is looked up.
                    base.Container.AddChild("RelatedDruckprozesseDruckbelegeBenutzer2", relatedDruckprozesseDruckbelegeBenutzer2);
                }
                return relatedDruckprozesseDruckbelegeBenutzer2;
            }
        }

        /// <summary>
        /// Builds the item in memory with the given TAN and attaches the adapter. The adapter is
        /// not called here.
        /// </summary>
        public static DruckprozesseDruckbelege2Item Create(IEntityAdapter adapter, int tAN)
        {
            return new DruckprozesseDruckbelege2Item(tAN) { Adapter = adapter };
        }

        public static DruckprozesseDruckbelege2Item Fetch(IEntityAdapter adapter, int tAN)
        {
            return Fetch(adapter, tAN, false);
        }

        /// <summary>
        /// The TAN becomes the only clause parameter. The three-argument Fetch defaults
        /// uncommittedSnapshot to false before reaching this overload.
        /// </summary>
        public static DruckprozesseDruckbelege2Item Fetch(IEntityAdapter adapter, int tAN, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("TAN", tAN);
            return Fetch(adapter, parameters);
        }

        public static DruckprozesseDruckbelege2Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<DruckprozesseDruckbelege2Item>(parameters);
        }

        /// <summary>
        /// Builds an item that holds only the TAN and asks the adapter to delete it. The caller
        /// receives only TryDelete's IsSucceeded flag.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int tAN)
        {
            DruckprozesseDruckbelege2Item item = new DruckprozesseDruckbelege2Item(tAN);
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// An item in state New gets an empty set without a database query; otherwise the set is
        /// fetched by this item's TAN, so a TAN must be set first.
        /// </summary>
        public DruckprozesseDruckbelegeBenutzer2Set GetRelatedDruckprozesseDruckbelegeBenutzer2()
        {
            if (base.State == EntityDataState.New)
            {
                return new DruckprozesseDruckbelegeBenutzer2Set();
            }
            // Uses this item's Adapter and passes false for uncommittedSnapshot. The child set's
            // Fetch filters on DruckbelegTAN equal to this TAN.
            return DruckprozesseDruckbelegeBenutzer2Set.Fetch(base.Adapter, this.TAN, false);
        }

        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            // A child of type DruckprozesseDruckbelegeBenutzer2Item receives this item's TAN as
            // its DruckbelegTAN, the same field the related set is fetched by; other child types
            // are left unchanged. For example, with TAN 42, a child passed in ends up with
            // DruckbelegTAN 42.
            if (childEntity is DruckprozesseDruckbelegeBenutzer2Item)
            {
                ((DruckprozesseDruckbelegeBenutzer2Item) childEntity).DruckbelegTAN = this.TAN;
            }
        }
    }
}
