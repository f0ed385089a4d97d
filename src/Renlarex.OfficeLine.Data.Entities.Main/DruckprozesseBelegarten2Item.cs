/*
 * Maps one DruckprozesseBelegarten2Item record onto named fields held by the EntityItem base, with
 * typed properties reading and writing those fields by string key. The static Create, Fetch and
 * Delete methods tie an item to an IEntityAdapter. The Fetch overloads narrow down to a
 * QueryParameterList on TAN and hand it to the adapter, while Delete builds a key-only item for
 * the adapter to remove. DruckprozessTAN is the field that DruckprozesseBelegarten2Set filters on.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities.Main;

    [Serializable]
    public class DruckprozesseBelegarten2Item : EntityItem
    {
        /// <summary>
        /// The property accessors below repeat these values as string literals instead of using the
        /// constants, so a renamed field must be changed in both places.
        /// </summary>
        public const string TANFieldID = "TAN";
        public const string DruckprozessTANFieldID = "DruckprozessTAN";
        public const string BelegkennzeichenFieldID = "Belegkennzeichen";
        public const string IstStandardFieldID = "IstStandard";
        public const string TimestampFieldID = "Timestamp";

        public DruckprozesseBelegarten2Item()
        {
        }

        public DruckprozesseBelegarten2Item(int tAN)
        {
            this.TAN = tAN;
        }

        /// <summary>
        /// Copy constructor. Clone takes over the source's fields, then TAN is reset to 0 so that
        /// the copy does not carry the source's key.
        /// </summary>
        public DruckprozesseBelegarten2Item(DruckprozesseBelegarten2Item source)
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
        /// Stored as a short flag. The getter treats any nonzero value as true through
        /// Convert.ToBoolean, so a stored 1 and a stored -1 both read as true. The setter writes -1
        /// for true and 0 for false, so a stored 1 that is written back becomes -1.
        /// </summary>
        public bool IstStandard
        {
            get
            {
                return Convert.ToBoolean(base.GetInt16("IstStandard"));
            }
            set
            {
                if (value)
                {
                    base["IstStandard"] = (short)-1;
                }
                else
                {
                    base["IstStandard"] = (short)0;
                }
            }
        }

        /// <summary>
        /// Browsable(false) and HiddenForDataBinding keep this raw byte array out of property grids
        /// and bound views, but it is still read and written through the base indexer like any
        /// other field.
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
                return typeof(DruckprozesseBelegarten2Item);
            }
        }

        /// <summary>
        /// Builds the item in memory with the given TAN and attaches the adapter for later calls.
        /// The adapter is not called here.
        /// </summary>
        public static DruckprozesseBelegarten2Item Create(IEntityAdapter adapter, int tAN)
        {
            return new DruckprozesseBelegarten2Item(tAN) { Adapter = adapter };
        }

        /// <summary>
        /// The Fetch overloads funnel into the QueryParameterList form. This one passes false for
        /// uncommittedSnapshot, the next one adds the TAN clause, and the last one calls
        /// adapter.Fetch.
        /// </summary>
        public static DruckprozesseBelegarten2Item Fetch(IEntityAdapter adapter, int tAN)
        {
            return Fetch(adapter, tAN, false);
        }

        public static DruckprozesseBelegarten2Item Fetch(IEntityAdapter adapter, int tAN, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("TAN", tAN);
            return Fetch(adapter, parameters);
        }

        public static DruckprozesseBelegarten2Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<DruckprozesseBelegarten2Item>(parameters);
        }

        /// <summary>
        /// Builds an item that holds only the TAN and asks the adapter to delete it. Only the
        /// IsSucceeded flag of TryDelete's result reaches the caller.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int tAN)
        {
            DruckprozesseBelegarten2Item item = new DruckprozesseBelegarten2Item(tAN);
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// Empty override: this item passes no key values down to child entities, unlike
        /// DruckprozesseDruckbelege2Item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }
}
