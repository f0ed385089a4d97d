/*
 * Pairs a field name with a value; the name-only constructor sets the value to null.
 */
using System;

namespace Renlarex.OfficeLine.Data
{
    [Serializable]
    public class DataParameter : QueryParameter
    {
        private object _value;

        public DataParameter()
        {
        }

        public DataParameter(string fieldName)
            : this(fieldName, null)
        {
        }

        public DataParameter(string fieldName, object value)
            : base(fieldName)
        {
            _value = value;
        }

        public object Value
        {
            get { return _value; }
            set { _value = value; }
        }
    }
}
