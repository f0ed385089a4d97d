/*
 * Defines attributes that annotate classes, enums and properties with descriptive settings:
 * resource names, allowed operations, paging and batching options, list item names and
 * per-property flags. SDataResource derives its Type from Name and fixes its Role, while SDataList
 * appends a suffix to the item name it is given. SDataEnum and SDataType carry no data and act
 * only as markers on the type they decorate.
 */
using System;
using Renlarex.Shared.SData.Schema;

namespace Renlarex.Shared.RealTimeData.Common.SDataContractAttributes
{
    /// <summary>
    /// Defines properties for a SDataEntryList.
    /// </summary>
    [AttributeUsage(AttributeTargets.Class)]
    public sealed class SDataResource : System.Attribute
    {
        /// <summary>
        /// CanGet starts as true while every other flag keeps the bool default of false, so a
        /// resource counts as readable unless the usage sets CanGet = false.
        /// </summary>
        public SDataResource(string name, string pluralName)
        {
            this.Name = name;
            this.PluralName = pluralName;
            this.CanGet = true;
        }

        /// <summary>
        /// Role has no setter and returns the same text for every resource.
        /// </summary>
        public string Role
        {
            get { return "resourceKind"; }
        }

        public string Name { get; set; }

        public string PluralName { get; set; }

        /// <summary>
        /// Type is built from Name on each read, so "customer" gives "customer--type"; a null Name
        /// gives "--type", because concatenation treats null as empty.
        /// </summary>
        public string Type
        {
            get { return this.Name + "--type"; }
        }

        public string Path { get; set; }

        public string Label { get; set; }

        public bool CanGet { get; set; }

        public bool CanPost { get; set; }

        public bool CanPut { get; set; }

        public bool CanDelete { get; set; }

        public bool HasTemplate { get; set; }

        public bool CanSearch { get; set; }

        public bool CanPagePrevious { get; set; }

        public bool CanPageNext { get; set; }

        public bool CanPageIndex { get; set; }

        public bool HasUuid { get; set; }

        public bool SupportsETag { get; set; }

        public BatchingMode BatchingMode { get; set; }

        public bool Unsupported { get; set; }
    }
}

namespace Renlarex.Shared.RealTimeData.Common.SDataContractAttributes
{
    /// <summary>
    /// Marker for enums only; it has no members.
    /// </summary>
    [AttributeUsage(AttributeTargets.Enum)]
    public class SDataEnum : System.Attribute
    {
    }
}

namespace Renlarex.Shared.RealTimeData.Common.SDataContractAttributes
{
    /// <summary>
    /// Defines properties for a SDataEntryList.
    /// </summary>
    [AttributeUsage(AttributeTargets.Class)]
    public class SDataList : System.Attribute
    {
        /// <summary>
        /// ItemName stores the given name with "--list" appended, so "order" becomes "order--list";
        /// the private setters fix both values after construction.
        /// </summary>
        public SDataList(string itemName, Type itemType)
        {
            this.ItemName = itemName + "--list";
            this.ItemType = itemType;
        }

        public string ItemName { get; private set; }

        public Type ItemType { get; private set; }
    }
}

namespace Renlarex.Shared.RealTimeData.Common.SDataContractAttributes
{
    /// <summary>
    /// Every flag defaults to false and minOccurs and Precedence default to zero, so each setting
    /// that matters must be named where the attribute is applied.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property)]
    public class SDataProperty : System.Attribute
    {
        public SDataProperty() { }

        public string Name { get; set; }

        public Type Type { get; set; }

        public bool Nillable { get; set; }

        public short minOccurs { get; set; }

        public string Label { get; set; }

        public bool CanSort { get; set; }

        public bool CanFilter { get; set; }

        public bool CanGroup { get; set; }

        public int Precedence { get; set; }

        public string GroupName { get; set; }

        public bool IsMandatory { get; set; }

        public bool IsUniqueKey { get; set; }

        public bool IsLocalized { get; set; }

        public bool IsReadOnly { get; set; }

        /// <summary>
        /// Beziehung
        /// </summary>
        public Relationship Relationship { get; set; }

        /// <summary>
        /// Feld ist auflistbar 
        /// </summary>
        /// <remarks>bewirkt, dass durch den JSON-Converter ein Array für das Feld erzeugt wird, ansonsten wird ein Objekt zurückgegeben</remarks>
        public bool IsCollection { get; set; }

        public bool CanGet { get; set; }

        /// <summary>
        /// Property kann neu angelegt werden
        /// </summary>
        public bool CanPost { get; set; }

        /// <summary>
        ///  Property kann verändert werden
        /// </summary>
        public bool CanPut { get; set; }

        public bool CanDelete { get; set; }

        public bool Unsupported { get; set; }
    }

}

namespace Renlarex.Shared.RealTimeData.Common.SDataContractAttributes
{
    /// <summary>
    /// Marker for classes only; it has no members.
    /// </summary>
    [AttributeUsage(AttributeTargets.Class)]
    public class SDataType : System.Attribute
    {
    }
}
