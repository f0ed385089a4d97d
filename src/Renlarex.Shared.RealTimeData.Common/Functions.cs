/*
 * Holds a serializable set of Function items built on DataContainerSet, and a plain holder for one
 * call parameter's number, label and simple data type.
 */
using Renlarex.Core.Data;
using System;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class Functions : DataContainerSet<Function>
    {
        #region Constructors
        public Functions()
            : base()
        { }

        public Functions(IDataContainerElement element) : base(element)
        { }
        #endregion

        #region ToString
        public override string ToString()
        {
            return string.Format("Functions: Count={0}", Count);
        }
        #endregion
    }

    public class FunctionCallParameterProperties
    {
        public int Number;
        public string Label;
        public Enumerations.DataTypeSimple DataType;
    }
}
