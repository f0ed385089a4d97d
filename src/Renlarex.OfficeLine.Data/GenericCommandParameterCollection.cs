using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// A collection of GenericCommandParameter
    /// </summary>
    public class GenericCommandParameterCollection : KeyedCollection<string, GenericCommandParameter>
    {
        /*=====================================================================
        * Constructor
        *===================================================================*/
        /// <summary>
        /// Constructor
        /// </summary>
        public GenericCommandParameterCollection(): base(StringComparer.OrdinalIgnoreCase)
        {
        }

        /*=====================================================================
        * Methods
        *===================================================================*/

        /// <summary>
        /// Append a new Input parameter to the collection
        /// </summary>
        /// <param name="name"></param>
        /// <param name="dataType"></param>
        /// <param name="size"></param>
        /// <param name="value"></param>
        public GenericCommandParameter AppendInParameter(string name, Type dataType, int size, object value)
        {
            // Parameter names are keys, so adding a name that already exists, in any letter case,
            // throws and nothing is added.
            GenericCommandParameter result = new GenericCommandParameter(name, dataType, size, value);
            Add(result);
            return result;
        }

        /// <summary>
        /// Append a new Outpur parameter to the collection 
        /// </summary>
        /// <param name="name"></param>
        /// <param name="dataType"></param>
        /// <param name="size"></param>
        public GenericCommandParameter AppendOutParameter(string name, Type dataType, int size)
        {
            // Same duplicate rule as input parameters; input and output parameters share one name
            // space.
            var result = new GenericCommandParameter(name, dataType, size);
            Add(result);
            return result;
        }

        /*=====================================================================
        * Method Overriding
        *===================================================================*/

        /// <summary>
        /// Returns the key for the specified GenericCommandParameter.
        /// </summary>
        /// <param name="item">Item to get key from</param>
        /// <returns>The key (string) for the item</returns>
        protected override string GetKeyForItem(GenericCommandParameter item)
        {
            // The name is the key, compared ignoring case, so "@Id" and "@ID" collide.
            return item.Name;
        }
    }
}
