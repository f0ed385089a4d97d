using System;
using System.Collections.Generic;
using System.Globalization;

namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Named parameters of a few types. Each key lives in exactly one typed collection; the type it
    /// was last set with is recorded in <see cref="ItemCollection"/>. Keys ignore case.
    /// </summary>
    public class ParameterBag
    {
        private readonly Dictionary<string, TypeCode> _itemCollection;
        private readonly ParameterBagValueCollection<string> _stringValues;
        private readonly ParameterBagValueCollection<int> _integerValues;
        private readonly ParameterBagValueCollection<short> _shortValues;
        private readonly ParameterBagValueCollection<decimal> _decimalValues;
        private readonly ParameterBagValueCollection<object> _objectValues;

        public ParameterBag()
        {
            _itemCollection = new Dictionary<string, TypeCode>(StringComparer.Create(CultureInfo.InvariantCulture, true));
            _stringValues = new ParameterBagValueCollection<string>(this, TypeCode.String);
            _integerValues = new ParameterBagValueCollection<int>(this, TypeCode.Int32);
            _shortValues = new ParameterBagValueCollection<short>(this, TypeCode.Int16);
            _decimalValues = new ParameterBagValueCollection<decimal>(this, TypeCode.Decimal);
            _objectValues = new ParameterBagValueCollection<object>(this, TypeCode.Object);
        }

        public ParameterBagValueCollection<string> StringValues
        {
            get { return _stringValues; }
        }

        public ParameterBagValueCollection<int> IntegerValues
        {
            get { return _integerValues; }
        }

        public ParameterBagValueCollection<short> ShortValues
        {
            get { return _shortValues; }
        }

        public ParameterBagValueCollection<decimal> DecimalValues
        {
            get { return _decimalValues; }
        }

        public ParameterBagValueCollection<object> ObjectValues
        {
            get { return _objectValues; }
        }

        /// <summary>
        /// Key and type of every parameter in the bag.
        /// </summary>
        public Dictionary<string, TypeCode> ItemCollection
        {
            get { return _itemCollection; }
        }

        public ICollection<string> Keys
        {
            get { return _itemCollection.Keys; }
        }

        public bool Empty()
        {
            return _itemCollection.Count == 0;
        }

        public bool ExistParameter(string key)
        {
            return _itemCollection.ContainsKey(key);
        }

        /// <summary>
        /// Type of the parameter; <see cref="TypeCode.Empty"/> when the key does not exist.
        /// </summary>
        public TypeCode GetParameterType(string key)
        {
            TypeCode typeCode;
            return _itemCollection.TryGetValue(key, out typeCode) ? typeCode : TypeCode.Empty;
        }

        /// <summary>
        /// Removes the key from every typed collection; an unknown key is ignored.
        /// </summary>
        public void RemoveParameter(string key)
        {
            if (!_itemCollection.Remove(key))
            {
                return;
            }

            _stringValues.Remove(key);
            _integerValues.Remove(key);
            _shortValues.Remove(key);
            _decimalValues.Remove(key);
            _objectValues.Remove(key);
        }

        public void Clear()
        {
            _itemCollection.Clear();
            _stringValues.Clear();
            _integerValues.Clear();
            _shortValues.Clear();
            _decimalValues.Clear();
            _objectValues.Clear();
        }
    }
}
