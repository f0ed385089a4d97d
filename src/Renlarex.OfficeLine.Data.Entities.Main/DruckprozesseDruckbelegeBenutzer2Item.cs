/*
 * Maps one DruckprozesseDruckbelegeBenutzer2Item record, the child of
 * DruckprozesseDruckbelege2Item that is joined through DruckbelegTAN. Typed properties read and
 * write named fields of the EntityItem base. UserName and ComputerName are plain strings. The
 * three Drucker fields and the three Papierschacht fields are nullable strings, each paired with a
 * hidden ...Value getter. MitHintergrundbild is a nullable short, and DruckerzuordnungAktiv is a
 * short exposed as a boolean. Create, Fetch and Delete work on TAN alone through an
 * IEntityAdapter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities.Main;

    [Serializable]
    public class DruckprozesseDruckbelegeBenutzer2Item : EntityItem
    {
        /// <summary>
        /// The accessors below use matching string literals rather than these constants, so a
        /// renamed field must be changed in both places.
        /// </summary>
        public const string TANFieldID = "TAN";
        public const string DruckbelegTANFieldID = "DruckbelegTAN";
        public const string UserNameFieldID = "UserName";
        public const string ComputerNameFieldID = "ComputerName";
        public const string Drucker1FieldID = "Drucker1";
        public const string Drucker2FieldID = "Drucker2";
        public const string Drucker3FieldID = "Drucker3";
        public const string Papierschacht1FieldID = "Papierschacht1";
        public const string Papierschacht2FieldID = "Papierschacht2";
        public const string Papierschacht3FieldID = "Papierschacht3";
        public const string MitHintergrundbildFieldID = "MitHintergrundbild";
        public const string DruckerzuordnungAktivFieldID = "DruckerzuordnungAktiv";
        public const string TimestampFieldID = "Timestamp";

        public DruckprozesseDruckbelegeBenutzer2Item()
        {
        }

        public DruckprozesseDruckbelegeBenutzer2Item(int tAN)
        {
            this.TAN = tAN;
        }

        /// <summary>
        /// Copy constructor. Clone takes over the fields, then TAN is reset to 0. DruckbelegTAN is
        /// kept, so the copy still refers to the same parent TAN.
        /// </summary>
        public DruckprozesseDruckbelegeBenutzer2Item(DruckprozesseDruckbelegeBenutzer2Item source)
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

        /// <summary>
        /// DruckprozesseDruckbelege2Item.UpdateConstrainedData fills this field with the parent's
        /// TAN, and DruckprozesseDruckbelegeBenutzer2Set filters on it to load one parent's rows.
        /// </summary>
        public int DruckbelegTAN
        {
            get
            {
                return base.GetInt32("DruckbelegTAN");
            }
            set
            {
                base["DruckbelegTAN"] = value;
            }
        }

        public string UserName
        {
            get
            {
                return base.GetString("UserName");
            }
            set
            {
                base["UserName"] = value;
            }
        }

        public string ComputerName
        {
            get
            {
                return base.GetString("ComputerName");
            }
            set
            {
                base["ComputerName"] = value;
            }
        }

        /// <summary>
        /// Drucker1 to Drucker3 share one pattern. The public property reads through
        /// GetNullableString and accepts null, while the hidden DruckerNValue reads the same field
        /// through GetString and has no setter.
        /// </summary>
        public string Drucker1
        {
            get
            {
                return base.GetNullableString("Drucker1");
            }
            set
            {
                base["Drucker1"] = value;
            }
        }

        [Browsable(false), HiddenForDataBinding]
        public string Drucker1Value
        {
            get
            {
                return base.GetString("Drucker1");
            }
        }

        public string Drucker2
        {
            get
            {
                return base.GetNullableString("Drucker2");
            }
            set
            {
                base["Drucker2"] = value;
            }
        }

        [HiddenForDataBinding, Browsable(false)]
        public string Drucker2Value
        {
            get
            {
                return base.GetString("Drucker2");
            }
        }

        public string Drucker3
        {
            get
            {
                return base.GetNullableString("Drucker3");
            }
            set
            {
                base["Drucker3"] = value;
            }
        }

        [HiddenForDataBinding, Browsable(false)]
        public string Drucker3Value
        {
            get
            {
                return base.GetString("Drucker3");
            }
        }

        /// <summary>
        /// Papierschacht1 to Papierschacht3 follow the same nullable-plus-Value pattern as the
        /// Drucker fields.
        /// </summary>
        public string Papierschacht1
        {
            get
            {
                return base.GetNullableString("Papierschacht1");
            }
            set
            {
                base["Papierschacht1"] = value;
            }
        }

        [Browsable(false), HiddenForDataBinding]
        public string Papierschacht1Value
        {
            get
            {
                return base.GetString("Papierschacht1");
            }
        }

        public string Papierschacht2
        {
            get
            {
                return base.GetNullableString("Papierschacht2");
            }
            set
            {
                base["Papierschacht2"] = value;
            }
        }

        [HiddenForDataBinding, Browsable(false)]
        public string Papierschacht2Value
        {
            get
            {
                return base.GetString("Papierschacht2");
            }
        }

        public string Papierschacht3
        {
            get
            {
                return base.GetNullableString("Papierschacht3");
            }
            set
            {
                base["Papierschacht3"] = value;
            }
        }

        [Browsable(false), HiddenForDataBinding]
        public string Papierschacht3Value
        {
            get
            {
                return base.GetString("Papierschacht3");
            }
        }

        /// <summary>
        /// Kept as a nullable short rather than a boolean. Unlike DruckerzuordnungAktiv, it exposes
        /// the raw short value, and null can be assigned.
        /// </summary>
        public short? MitHintergrundbild
        {
            get
            {
                return base.GetNullableInt16("MitHintergrundbild");
            }
            set
            {
                base["MitHintergrundbild"] = value;
            }
        }

        /// <summary>
        /// Reads MitHintergrundbild through GetInt16 instead of GetNullableInt16. It is read-only
        /// and hidden from designers and binding.
        /// </summary>
        [Browsable(false), HiddenForDataBinding]
        public short MitHintergrundbildValue
        {
            get
            {
                return base.GetInt16("MitHintergrundbild");
            }
        }

        /// <summary>
        /// Any nonzero stored short reads as true. Writing true stores -1 and writing false stores
        /// 0, so a stored 1 becomes -1 once it is written back.
        /// </summary>
        public bool DruckerzuordnungAktiv
        {
            get
            {
                return Convert.ToBoolean(base.GetInt16("DruckerzuordnungAktiv"));
            }
            set
            {
                if (value)
                {
                    base["DruckerzuordnungAktiv"] = (short)-1;
                }
                else
                {
                    base["DruckerzuordnungAktiv"] = (short)0;
                }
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
                return typeof(DruckprozesseDruckbelegeBenutzer2Item);
            }
        }

        /// <summary>
        /// Builds the item in memory with the given TAN and attaches the adapter for later calls.
        /// </summary>
        public static DruckprozesseDruckbelegeBenutzer2Item Create(IEntityAdapter adapter, int tAN)
        {
            return new DruckprozesseDruckbelegeBenutzer2Item(tAN) { Adapter = adapter };
        }

        public static DruckprozesseDruckbelegeBenutzer2Item Fetch(IEntityAdapter adapter, int tAN)
        {
            return Fetch(adapter, tAN, false);
        }

        /// <summary>
        /// Finds the row by its own TAN, not by DruckbelegTAN. To load all rows of one parent, use
        /// DruckprozesseDruckbelegeBenutzer2Set's DruckbelegTAN overload.
        /// </summary>
        public static DruckprozesseDruckbelegeBenutzer2Item Fetch(IEntityAdapter adapter, int tAN, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("TAN", tAN);
            return Fetch(adapter, parameters);
        }

        public static DruckprozesseDruckbelegeBenutzer2Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<DruckprozesseDruckbelegeBenutzer2Item>(parameters);
        }

        /// <summary>
        /// Builds an item that holds only the TAN and asks the adapter to delete it. The caller
        /// receives only TryDelete's IsSucceeded flag.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int tAN)
        {
            DruckprozesseDruckbelegeBenutzer2Item item = new DruckprozesseDruckbelegeBenutzer2Item(tAN);
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// Empty override: no key values are passed down from this item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }
}
