/*
 * Holds one named command parameter: its .NET data type, size, value and direction. The
 * four-argument constructor builds an Input parameter that carries a value. The three-argument
 * constructor builds an Output parameter whose value starts null. Every field also has a public
 * setter, so any of them can be changed after construction.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// IDbCommand unit parameter.
    /// </summary>
    public class GenericCommandParameter
    {
        /*=====================================================================
        * Fields
        *===================================================================*/
        private string _name;
        private Type _dataType;
        private object _value;
        /// <summary>
        /// Stored as given, with no range check; zero or negative sizes are accepted.
        /// </summary>
        private int _size;
        private GenericCommandParameterType _parameterType;

        /*=====================================================================
        * Constructors
        *===================================================================*/
        internal GenericCommandParameter(string name, Type dataType, int size, object value)
        {
            _name = name;
            _dataType = dataType;
            _size = size;
            _value = value;
            _parameterType = GenericCommandParameterType.Input;
        }

        /// <summary>
        /// Value is left null here and is filled in only if a caller sets Value.
        /// </summary>
        internal GenericCommandParameter(string name, Type dataType, int size)
        {
            _name = name;
            _dataType = dataType;
            _size = size;
            _parameterType = GenericCommandParameterType.Output;
        }

        /*=====================================================================
        * Properties
        *===================================================================*/
        
        /// <summary>
        /// The name of parameter
        /// </summary>
        public string Name
        {
            get { return _name; }
            // GenericCommandParameterCollection keys items by this name, ignoring case.
            // KeyedCollection does not re-key an item on its own, so renaming an added parameter
            // leaves lookup under the old name.
            set { _name = value; }
        }
        
        /// <summary>
        /// Parameter data type
        /// </summary>
        public Type DataType
        {
            get { return _dataType; }
            set { _dataType = value; }
        }
        
        /// <summary>
        /// Parameter data size
        /// </summary>
        public int Size
        {
            get { return _size; }
            set { _size = value; }
        }
        
        /// <summary>
        /// Parameter value
        /// </summary>
        public object Value
        {
            get { return _value; }
            set { _value = value; }
        }
        
        /// <summary>
        /// Parameter type: Input or Output
        /// </summary>
        public GenericCommandParameterType ParameterType
        {
            get { return _parameterType; }
            // Settable after construction, so a parameter built as Input can later be marked
            // Output while keeping its value.
            set { _parameterType = value; }
        }
    }
}
