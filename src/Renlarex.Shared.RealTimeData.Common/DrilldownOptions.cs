/*
 * Defines the metadata containers sent with a Drilldown command: a parameter that holds filter
 * options, up to nine parent key values, a caller id, an in-place flag and a new row. Each
 * property reads and writes a named field or child of the underlying MetadataElement rather than a
 * backing field. The IsContentEqual methods nest: the parameter compares its Filters and Keys, the
 * filter set compares options by position, and the keys compare slot by slot. All of them end in
 * DrilldownParameter.AreEqual, which treats blank strings as equal and compares trimmed text with
 * EqualsIgnCase.
 */
using System;
using System.Linq;
using Renlarex.Core.Data;
using Renlarex.Core.Tools;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Represents one filter option of a container for the Drilldown command.
    /// </summary>
    [Serializable]
    public class DrilldownFilterOption : MetadataElement
    {
        public DrilldownFilterOption()
            : this(0, 0)
        {
        }

        public DrilldownFilterOption(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
            // Each option built with capacities, including through the parameterless constructor,
            // gets a fresh GUID text as its KeyValue; the container constructor does not set one
            // here.
            KeyValue = Guid.NewGuid().ToString();
        }

        public DrilldownFilterOption(IDataContainerElement container)
            : base(container)
        {
        }

        /// <summary>
        /// The filter type.
        /// </summary>
        public Enumerations.FilterType Type
        {
            // Stored under the field name "Type"; IsContentEqual does not look at it, so two
            // options that differ only in Type count as equal.
            get { return GetValue<Enumerations.FilterType>("Type"); }
            set { this["Type"] = value; }
        }

        /// <summary>
        /// The first filter value.
        /// </summary>
        public string Value1
        {
            get { return GetValue<string>("Value1"); }
            set { this["Value1"] = value; }
        }

        /// <summary>
        /// The second filter value.
        /// </summary>
        public string Value2
        {
            get { return GetValue<string>("Value2"); }
            set { this["Value2"] = value; }
        }
    }

    /// <summary>
    /// Represents a list of filter option of a container for the Drilldown command.
    /// </summary>
    [Serializable]
    public class DrilldownFilterOptions : DataContainerSet<DrilldownFilterOption>
    {
        public DrilldownFilterOptions()
        {
        }

        public DrilldownFilterOptions(IDataContainerElement element)
            : base(element)
        {
        }

        public override string ToString()
        {
            return String.Format("DrilldownFilterOptions: Count={0}", Count);
        }

        /// <summary>
        /// Returns false for a null argument or a different count; otherwise options are paired by
        /// index and only Value1 and Value2 are compared.
        /// </summary>
        public bool IsContentEqual(DrilldownFilterOptions newFilters)
        {
            if (newFilters == null)
                return false;
            if (Count != newFilters.Count)
                return false;

            // Runs i from 0 to Count - 1, so the same options in a different order make the sets
            // unequal; two empty sets are equal.
            for (var i = 0; i <= Count - 1; i++ )
            {
                // Uses the shared string rule, so Value1 of null on one side and "  " on the other
                // still counts as a match.
                if (!DrilldownParameter.AreEqual(this[i].Value1, newFilters[i].Value1))
                    return false;
                if (!DrilldownParameter.AreEqual(this[i].Value2, newFilters[i].Value2))
                    return false;
            }

            return true;
        }
    }

    /// <summary>
    /// Represents a list of drilldown parameter.
    /// </summary>
    [Serializable]
    public class DrilldownKeys : MetadataElement
    {
        public DrilldownKeys()
            : this(0, 0)
        {
        }

        public DrilldownKeys(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
        }

        public DrilldownKeys(IDataContainerElement container)
            : base(container)
        {
        }

        /// <summary>
        /// The first key value.
        /// </summary>
        public KeyFieldValue ParentKey1
        {
            get { return GetChild<KeyFieldValue>("ParentKey1"); }
            set { SetChild(value, "ParentKey1"); }
        }

        /// <summary>
        /// The second key value.
        /// </summary>
        public KeyFieldValue ParentKey2
        {
            get { return GetChild<KeyFieldValue>("ParentKey2"); }
            set { SetChild(value, "ParentKey2"); }
        }

        /// <summary>
        /// The thrid key value.
        /// </summary>
        public KeyFieldValue ParentKey3
        {
            get { return GetChild<KeyFieldValue>("ParentKey3"); }
            set { SetChild(value, "ParentKey3"); }
        }

        /// <summary>
        /// The fourth key value.
        /// </summary>
        public KeyFieldValue ParentKey4
        {
            get { return GetChild<KeyFieldValue>("ParentKey4"); }
            set { SetChild(value, "ParentKey4"); }
        }

        /// <summary>
        /// The fifth key value.
        /// </summary>
        public KeyFieldValue ParentKey5
        {
            get { return GetChild<KeyFieldValue>("ParentKey5"); }
            set { SetChild(value, "ParentKey5"); }
        }

        /// <summary>
        /// The sixth key value.
        /// </summary>
        public KeyFieldValue ParentKey6
        {
            get { return GetChild<KeyFieldValue>("ParentKey6"); }
            set { SetChild(value, "ParentKey6"); }
        }

        /// <summary>
        /// The seventh key value.
        /// </summary>
        public KeyFieldValue ParentKey7
        {
            get { return GetChild<KeyFieldValue>("ParentKey7"); }
            set { SetChild(value, "ParentKey7"); }
        }

        /// <summary>
        /// The eight key value.
        /// </summary>
        public KeyFieldValue ParentKey8
        {
            get { return GetChild<KeyFieldValue>("ParentKey8"); }
            set { SetChild(value, "ParentKey8"); }
        }

        /// <summary>
        /// The ninth key value.
        /// </summary>
        public KeyFieldValue ParentKey9
        {
            get { return GetChild<KeyFieldValue>("ParentKey9"); }
            set { SetChild(value, "ParentKey9"); }
        }

        /// <summary>
        /// True when no ParentKey slot holds a non-empty Value, including when no slot is set at
        /// all.
        /// </summary>
        public bool AreEmpty
        {
            get { return AreParentKeysEmpty(); }
        }

        public KeyFieldValue Get(int index)
        {
            // Only indexes 1 to 9 map to ParentKey1 to ParentKey9; for example 0 or 10 returns
            // null instead of reading an unknown child.
            if (index <= 0 || index > 9)
                return null;

            // For index 3 this builds the child name "ParentKey3", the same name the ParentKey3
            // property uses.
            return GetChild<KeyFieldValue>(String.Concat("ParentKey", index));
        }

        public void Set(int index, string value, Enumerations.DataTypeExtended datatype)
        {
            // Out-of-range indexes are ignored, so Set(10, ...) changes nothing.
            if (index <= 0 || index > 9)
                return;

            var keyValue = Get(index);

            // An existing KeyFieldValue is updated in place, keeping the same object, and both its
            // DataType and Value are replaced.
            if (keyValue != null)
            {
                keyValue.DataType = datatype;
                keyValue.Value = value;
            }
            else
            {
                // With no child in the slot yet, a new KeyFieldValue is created and stored under
                // the same "ParentKeyN" name that Get reads.
                SetChild(new KeyFieldValue(datatype, value), String.Concat("ParentKey", index));
            }
        }

        /// <summary>
        /// Returns false at the first slot whose Value is neither null nor empty. A Value of only
        /// spaces counts as non-empty here, while AreEqual treats it as blank.
        /// </summary>
        private bool AreParentKeysEmpty()
        {
            var result = true;

            for (int i = 1; i <= 9; i++)
            {
                // Reads each slot through the indexer with a soft cast, so a slot that is missing
                // or not a KeyFieldValue is skipped.
                var keyValue = this[String.Concat("ParentKey", i)] as KeyFieldValue;

                if (keyValue == null)
                    continue;
                if (!String.IsNullOrEmpty(keyValue.Value))
                    return false;
            }

            return result;
        }

        /// <summary>
        /// Two null keys are equal and one null key is not. Otherwise only the Value strings are
        /// compared, so DataType plays no part.
        /// </summary>
        internal static bool AreEqual(KeyFieldValue param1, KeyFieldValue param2)
        {
            if (param1 == null && param2 == null)
                return true;
            if (param1 != null && param2 == null)
                return false;
            if (param1 == null && param2 != null)
                return false;

            return DrilldownParameter.AreEqual(param1.Value, param2.Value);
        }

        /// <summary>
        /// A null argument gives false. All nine slots are compared by value, so an unset slot
        /// matches another side whose key is null or blank.
        /// </summary>
        public bool IsContentEqual(DrilldownKeys newKeys)
        {
            if (newKeys == null)
                return false;

            if (!AreEqual(ParentKey1, newKeys.ParentKey1))
                return false;
            if (!AreEqual(ParentKey2, newKeys.ParentKey2))
                return false;
            if (!AreEqual(ParentKey3, newKeys.ParentKey3))
                return false;
            if (!AreEqual(ParentKey4, newKeys.ParentKey4))
                return false;
            if (!AreEqual(ParentKey5, newKeys.ParentKey5))
                return false;
            if (!AreEqual(ParentKey6, newKeys.ParentKey6))
                return false;
            if (!AreEqual(ParentKey7, newKeys.ParentKey7))
                return false;
            if (!AreEqual(ParentKey8, newKeys.ParentKey8))
                return false;
            if (!AreEqual(ParentKey9, newKeys.ParentKey9))
                return false;

            return true;
        }
    }

    /// <summary>
    /// Represents a data container for the Drilldown command.
    /// </summary>
    [Serializable]
    public class DrilldownParameter : MetadataElement
    {
        public DrilldownParameter()
            : this(0, 0)
        {
        }

        public DrilldownParameter(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
        }

        public DrilldownParameter(IDataContainerElement container)
            : base(container)
        {
        }

        internal static bool AreEqual(string param1, string param2)
        {
            // Null, empty and whitespace-only strings all count as the same blank value: null, ""
            // and "  " are equal to each other.
            if (String.IsNullOrWhiteSpace(param1) && String.IsNullOrWhiteSpace(param2))
                return true;
            // One blank side and one non-blank side never match, for example null against "a".
            if (String.IsNullOrWhiteSpace(param1) || String.IsNullOrWhiteSpace(param2))
                return false;

            // Leading and trailing spaces are dropped before EqualsIgnCase compares the two texts,
            // so " abc " and "abc" are both compared as "abc".
            return param1.Trim().EqualsIgnCase(param2.Trim());
        }

        /// <summary>
        /// Compares Filters first and then Keys, stopping at the first difference. A null side
        /// matches only when the other side is also null. CallerId, IsInplace and NewRow take no
        /// part in the comparison.
        /// </summary>
        public bool IsContentEqual(DrilldownParameter newParameter)
        {
            if (newParameter == null)
                return false;
            if (Filters != null)
            {
                if (!Filters.IsContentEqual(newParameter.Filters))
                    return false;
            }
            else if (newParameter.Filters != null)
            {
                return false;
            }

            if (Keys != null)
            {
                if (!Keys.IsContentEqual(newParameter.Keys))
                    return false;
            }
            else if (newParameter.Keys != null)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// The old KeyValue that called the parts Drilldown.
        /// </summary>
        public string CallerId
        {
            get { return GetValue<string>("CallerId"); }
            set { this["CallerId"] = value; }
        }

        /// <summary>
        /// True when the target part is displayed in the content part and the hyperlink was brought from the same view mode.
        /// </summary>
        public bool IsInplace
        {
            get { return GetValue<bool>("IsInplace"); }
            set { this["IsInplace"] = value; }
        }

        /// <summary>
        /// The filters to apply on the target part.
        /// </summary>
        public DrilldownFilterOptions Filters
        {
            // Passes GetChild a factory for an empty DrilldownFilterOptions, used under the child
            // name "Filters".
            get { return GetChild("Filters", () => new DrilldownFilterOptions()); }
            set { SetChild(value, "Filters"); }
        }

        /// <summary>
        /// The keys to apply on the target part.
        /// </summary>
        public DrilldownKeys Keys
        {
            // Same pattern as Filters, with a factory for an empty DrilldownKeys under the child
            // name "Keys".
            get { return GetChild("Keys", () => new DrilldownKeys()); }
            set { SetChild(value, "Keys"); }
        }

        /// <summary>
        /// The data row to update.
        /// </summary>
        public DataContainer NewRow
        {
            get { return GetChild<DataContainer>("NewRow"); }
            set { SetChild(value, "NewRow"); }
        }
    }
}
