#region ***   RealTimeData - Source Code Header   ***
//
// $Id$
//
// $Revision$
//            
#endregion ***   RealTimeData - Source Code Header   ***

using System;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using SD = Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Seiteneinstellungen.
    /// </summary>
    [Serializable, SD.SDataResource("PageSetting", "PageSettings", Label = "Seiteneinstellungen", CanGet = false, CanPut = false, CanPost = false, CanDelete = false)]
    public class PageSetting : MetadataElement
    {
        #region Public Constants and Variables
        #endregion

        #region Private Constants and Variables

        /// <summary>
        /// Index alone forms the key, so page settings are told apart only by their position
        /// number. The class attribute turns off every SData operation on this resource.
        /// </summary>
        private static readonly string[] _keyElements = new[] {"Index"};

        #endregion

        #region Constructors

        /// <summary>
        /// Constructor.
        /// </summary>
        public PageSetting()
            : this(0, 0)
        {
            // nothing to do here
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        public PageSetting(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
            // Only the key names are set. No defaults are filled, so Title, Width and Index start
            // as whatever GetValue yields for unset values.
            SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="container"></param>
        public PageSetting(IDataContainerElement container)
            : base(container)
        {
            // The container constructor sets the same single key name.
            SetKeyElements(_keyElements);
        }

        #endregion

        #region Public Properties
        
        /// <summary>
        /// Index.
        /// </summary>
        [SD.SDataProperty(Nillable = false, minOccurs = 0, Label = "Index")]
        [MetadataProperty]
        public int Index
        {
            get
            {
                return GetValue<int>("Index");
            }
            set
            {
                this["Index"] = value;
                // Index is the key, so the key change is reported after the new value has been
                // stored.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Title.
        /// </summary>
        [SD.SDataProperty(Nillable = false, minOccurs = 0, Label = "Titel")]
        [MetadataProperty]
        public string Title
        {
            // Title is a plain string here and is not marked localizable.
            get
            {
                return GetValue<string>("Title");
            }
            set
            {
                this["Title"] = value;
            }
        }

        /// <summary>
        /// Width.
        /// </summary>
        [SD.SDataProperty(Nillable = false, minOccurs = 0, Label = "Breite")]
        [MetadataProperty]
        public double Width
        {
            get
            {
                // Width is read back as a double.
                return GetValue<double>("Width");
            }
            set
            {
                this["Width"] = value;
            }
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Description.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            // For example, Index 2, Title "Summary" and Width 12.5 give "PageSetting: Index=2,
            // Title=Summary, Width=12.5". The number is formatted in the current culture, so the
            // decimal mark can differ.
            return String.Format("PageSetting: Index={0}, Title={1}, Width={2}",
                Index, Title, Width);
        }

        #endregion
    }

    #region Container Set

    /// <summary>
    /// Seiteneinstellungen.
    /// </summary>
    [Serializable, SD.SDataList("PageSetting", typeof(PageSetting))]
    public class PageSettings : DataContainerSet<PageSetting>
    {
        #region Constructors

        /// <summary>
        /// Constructor.
        /// </summary>
        public PageSettings()
        {
            // nothing to do here.
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="element"></param>
        public PageSettings(IDataContainerElement element)
            : base(element)
        {
            // nothing to do here.
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// To string.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            // An empty set prints "PageSettings: Count=0".
            return String.Format("PageSettings: Count={0}", Count);
        }

        #endregion
    }

    #endregion
}
