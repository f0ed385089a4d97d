using System;
using System.Linq;
using System.Collections.ObjectModel;
using Renlarex.Core.Properties;

namespace Renlarex.Core.Licensing
{
    public class SlsConstraint
    {
        private string _name;
        private string _value;
        private byte _enforcementLevel;

        public SlsConstraint(string name, string value, byte enforcementLevel)
        {
            if (string.IsNullOrEmpty(name))
                throw new ArgumentNullException("name");
            if(string.IsNullOrEmpty(value))
                throw new ArgumentNullException("value");

            _name = name;
            _value = value;
            _enforcementLevel = enforcementLevel;
        }

        /// <summary> Liefert den Namen der Einschränkung. </summary>
        public string Name
        {
            get { return _name; }
        }

        /// <summary> Liefert den Wert der Einschränkung als Rohwert (Textform). </summary>
        public string Value
        {
            get { return _value; }
        }

        /// <summary> Liefert den Einschränkungswert als Type zurück. </summary>
        public T GetValue<T>() where T : struct
        {
            try
            {
                // Conversion uses the current culture, as the provider is null; any failure is
                // rethrown as InvalidCastException naming value, constraint and target type.
                return (T)Convert.ChangeType(Value, typeof(T), null);
            }
            catch
            {
                throw new InvalidCastException(string.Format(Properties.Resources.LicenseExceptionInvalidCast, Value, Name, typeof(T).Name));
            }
        }

        /// <summary> Liefert die Durchsetzungsstufe der Einschränkung. </summary>
        public byte EnforcementLevel
        {
            get { return _enforcementLevel; }
        }

        public override string ToString()
        {
            return string.Format("Name: {0}; Wert: {1}; Durchsetzungsstufe: {2}", Name, Value, EnforcementLevel.ToString());
        }
    }

    internal class SlsConstraintCollection : KeyedCollection<String, SlsConstraint>
    {
        /// <summary>
        /// Constraint names are looked up ignoring case; adding a name that differs only in case
        /// throws as a duplicate key.
        /// </summary>
        public SlsConstraintCollection():base(StringComparer.OrdinalIgnoreCase)
        {
        }

        protected override string GetKeyForItem(SlsConstraint item)
        {
            return item.Name;
        }
    }

    public class SlsConstraintCollectionWrapper
    {
        private SlsConstraintCollection _values;

        public SlsConstraintCollectionWrapper()
        {
            _values = new SlsConstraintCollection();
        }

        internal void Add(SlsConstraint item)
        {
            // A duplicate name throws ArgumentException from the keyed collection.
            _values.Add(item);
        }

        /// <summary> Liefert die Einschränkung mit dem angeforderen Namen zurück, sofern vorhanden, andenfalls null. </summary>
        public SlsConstraint this[string name]
        {
            get
            {
                // Checks first so that an unknown name returns null instead of throwing
                // KeyNotFoundException.
                if (_values.Contains(name))
                    return _values[name];

                return null;
            }
        }

        /// <summary> Prüft, ob die Einschränkung mit dem angeforderten Namen vorhanden ist. </summary>
        public bool Contains(string name)
        {
            return _values.Contains(name);
        }
    }
}
