/*
 * Describes one named report parameter as a metadata element, holding a name, a simple data type
 * and a string value. Name is the element's key, so setting it signals a key change. SystemType
 * converts between the stored simple type and a .NET Type.
 */
using Renlarex.Core.Data;
using static Renlarex.Shared.RealTimeData.Common.Enumerations;
using Renlarex.Shared.RealTimeData.Common.Utilities;
using System;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class ReportParameter : MetadataElement
    {
        /// <summary>
        /// Both constructors use this shared array, so Name is the key element however the
        /// parameter is created.
        /// </summary>
        private static readonly string[] _keyElements = {"Name"};

        public ReportParameter()
            : base()
        {
            SetKeyElements(_keyElements);
        }

        public ReportParameter(IDataContainerElement container)
            : base(container)
        {
            SetKeyElements(_keyElements);
        }

        public string Name
        {
            get { return GetValue<string>("Name"); }
            set
            {
                this["Name"] = value;
                // Runs after the new name is stored, so anything reacting to the key change sees
                // the updated key.
                OnKeyChanged();
            }
        }

        public DataTypeSimple DataType
        {
            get { return GetValue<DataTypeSimple>("DataType"); }
            set { this["DataType"] = value; }
        }

        public Type SystemType
        {
            get
            {
                return Conversion.DataTypeSimpleToSystem(DataType);
            }
            set
            {
                DataType = Conversion.DataTypeSimpleFromSystem(value);
            }
        }

        public string Value
        {
            get { return GetValue<string>("Value"); }
            set { this["Value"] = value; }
        }

        public override string ToString()
        {
            return string.Format("ReportParameter: Name={0}; Value={1}", Name, Value);
        }
    }
}
