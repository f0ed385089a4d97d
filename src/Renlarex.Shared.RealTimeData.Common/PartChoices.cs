/*
 * PartChoice holds one part configuration whose concrete kind is chosen by the value stored under
 * "Type", with each kind kept as a child container named after its class. Instance and SystemType
 * both switch on Type to read, write or name the matching child, so Type must be set before either
 * is used. Any Type outside the nine handled kinds makes them throw. PartChoices is a set of these
 * elements with a count-only ToString.
 */
using System;
using Renlarex.Core;
using Renlarex.Core.Data;
using Renlarex.Core.Collections;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class PartChoice : PackageBase
    {
        /// <summary>
        /// Element names handed to SetKeyElements by both constructors that call it; one static
        /// array is shared by every instance.
        /// </summary>
        private static readonly string[] KeyElements = new[] { "Name", "PartnerId", "PackageId" };

        /// <summary>
        /// Chains to the sized constructor with zero capacities, so key elements are set on this
        /// path too.
        /// </summary>
        public PartChoice() : this(0, 0) { }

        public PartChoice(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
            SetKeyElements(KeyElements);
        }

        /// <summary>
        /// Wraps an existing container element; SetKeyElements runs after the base constructor, so
        /// this path ends with the same keys as the sized one.
        /// </summary>
        public PartChoice(IDataContainerElement container)
            : base(container)
        {
            SetKeyElements(KeyElements);
        }

        #region Properties

        /// <summary>
        /// Gives the part matching Type as the common Part type, so callers need not switch on the
        /// kind themselves.
        /// </summary>
        public Part Instance
        {
            get
            {
                // Only the child named after the current Type is returned, even if other kind
                // children also hold data; for example, Type Chart returns ChartPart while a
                // filled ListPart is ignored.
                switch (Type.Value)
                {
                    case Enumerations.PartType.List:
                        return ListPart;

                    case Enumerations.PartType.Chart:
                        return ChartPart;

                    case Enumerations.PartType.Tree:
                        return TreePart;

                    case Enumerations.PartType.Browser:
                        return BrowserPart;

                    case Enumerations.PartType.Link:
                        return LinkPart;

                    case Enumerations.PartType.DataEdit:
                        return DataEditPart;

                    case Enumerations.PartType.DataInfo:
                        return DataInfoPart;

                    case Enumerations.PartType.Selection:
                        return SelectionPart;

                    case Enumerations.PartType.Pivot:
                        return PivotPart;

                    default:
                        // Reached for any enum value not listed above; the getter, the setter and
                        // SystemType all throw here with the same message.
                        throw new Exception("Parttyp unbekannt.");
                }
            }
            // The setter stores into the child slot chosen by Type, not by the runtime class of
            // value. With Type set to Tree, assigning a ChartPart fails the as cast and passes
            // null to SetChild for TreePart.
            set
            {
                switch (Type.Value)
                {
                    case Enumerations.PartType.List:
                        ListPart = value as ListPart;
                        break;

                    case Enumerations.PartType.Chart:
                        ChartPart = value as ChartPart;
                        break;

                    case Enumerations.PartType.Tree:
                        TreePart = value as TreePart;
                        break;

                    case Enumerations.PartType.Browser:
                        BrowserPart = value as BrowserPart;
                        break;

                    case Enumerations.PartType.Link:
                        LinkPart = value as LinkPart;
                        break;

                    case Enumerations.PartType.DataEdit:
                        DataEditPart = value as DataEditPart;
                        break;

                    case Enumerations.PartType.DataInfo:
                        DataInfoPart = value as DataInfoPart;
                        break;

                    case Enumerations.PartType.Selection:
                        SelectionPart = value as SelectionPart;
                        break;

                    case Enumerations.PartType.Pivot:
                        PivotPart = value as PivotPart;
                        break;

                    default:
                        throw new Exception("Parttyp unbekannt.");
                }
            }
        }

        /// <summary>
        /// Reports the class that Instance holds for the current Type without reading any child
        /// container.
        /// </summary>
        public System.Type SystemType
        {
            get
            {
                switch (Type.Value)
                {
                    case Enumerations.PartType.List:
                        return typeof(ListPart);

                    case Enumerations.PartType.Chart:
                        return typeof(ChartPart);

                    case Enumerations.PartType.Tree:
                        return typeof(TreePart);

                    case Enumerations.PartType.Browser:
                        return typeof(BrowserPart);

                    case Enumerations.PartType.Link:
                        return typeof(LinkPart);

                    case Enumerations.PartType.DataEdit:
                        return typeof(DataEditPart);

                    case Enumerations.PartType.DataInfo:
                        return typeof(DataInfoPart);

                    case Enumerations.PartType.Selection:
                        return typeof(SelectionPart);

                    case Enumerations.PartType.Pivot:
                        return typeof(PivotPart);

                    default:
                        throw new Exception("Parttyp unbekannt.");
                }
            }
        }

        /// <summary>
        /// The enum is stored raw under "Type"; the getter casts the GetValue result to
        /// ComparableEnum, and the setter writes back only its Value.
        /// </summary>
        public ComparableEnum<Enumerations.PartType> Type
        {
            get { return (ComparableEnum<Enumerations.PartType>)GetValue<Enumerations.PartType>("Type"); }
            set { this["Type"] = value.Value; }
        }

        /// <summary>
        /// Each kind property reads and writes its own child under its class name. All nine slots
        /// can hold data at once, and Type alone decides which one Instance uses.
        /// </summary>
        public ListPart ListPart
        {
            get { return GetChild<ListPart>("ListPart"); }
            set { SetChild(value, "ListPart"); }
        }

        public ChartPart ChartPart
        {
            get { return GetChild<ChartPart>("ChartPart"); }
            set { SetChild(value, "ChartPart"); }
        }

        public TreePart TreePart
        {
            get { return GetChild<TreePart>("TreePart"); }
            set { SetChild(value, "TreePart"); }
        }

        public BrowserPart BrowserPart
        {
            get { return GetChild<BrowserPart>("BrowserPart"); }
            set { SetChild(value, "BrowserPart"); }
        }

        public LinkPart LinkPart
        {
            get { return GetChild<LinkPart>("LinkPart"); }
            set { SetChild(value, "LinkPart"); }
        }

        public DataEditPart DataEditPart
        {
            get { return GetChild<DataEditPart>("DataEditPart"); }
            set { SetChild(value, "DataEditPart"); }
        }

        public DataInfoPart DataInfoPart
        {
            get { return GetChild<DataInfoPart>("DataInfoPart"); }
            set { SetChild(value, "DataInfoPart"); }
        }

        public SelectionPart SelectionPart
        {
            get { return GetChild<SelectionPart>("SelectionPart"); }
            set { SetChild(value, "SelectionPart"); }
        }

        public PivotPart PivotPart
        {
            get { return GetChild<PivotPart>("PivotPart"); }
            set { SetChild(value, "PivotPart"); }
        }

        #endregion
    }

    /// <summary>
    /// Collection of PartChoice elements, built empty or over an existing container element.
    /// </summary>
    [Serializable]
    public class PartChoices : DataContainerSet<PartChoice>
    {
        public PartChoices()
        { }

        public PartChoices(IDataContainerElement element)
            : base(element)
        { }

        /// <summary>
        /// Shows only the element count, such as "PartChoice: Count=3" for three elements.
        /// </summary>
        public override string ToString()
        {
            return string.Format("PartChoice: Count={0}", Count);
        }
    }
}
