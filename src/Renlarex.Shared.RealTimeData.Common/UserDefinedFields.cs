using System;
using System.Linq;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Represents a set of UserDefinedFields of a VMD-tree. 
    /// </summary>
    [Serializable]
    public class UserDefinedFields : DataContainerSet<UserDefinedField>
    {
        /// <summary>
        /// Creates a new instance of UserDefinedFields.
        /// </summary>
        public UserDefinedFields()
        {
        }

        /// <summary>
        /// Wraps an existing container element instead of starting empty.
        /// </summary>
        public UserDefinedFields(IDataContainerElement element)
            : base(element)
        {
        }

        /// <summary>
        /// Builds the set from a list such as "A; B;;C", which gives the three fields A, B and C.
        /// </summary>
        public UserDefinedFields(string semicolonSeparatedList)
            : this()
        {
            CreateFromList(semicolonSeparatedList);
        }


        /// <summary>
        /// creates a user defined field set from a semicolon (;) separated field name list. 
        /// The resulting instance will drop all existing user defined fields.
        /// </summary>
        /// <param name="semicolonSeparatedList"></param>
        public void CreateFromList(string semicolonSeparatedList)
        {
            // Existing fields are always dropped first, so a null or empty list leaves the set
            // empty and not unchanged.
            Clear();

            if (String.IsNullOrEmpty(semicolonSeparatedList))
                return;

            // RemoveEmptyEntries drops only the empty pieces between doubled separators. A piece
            // made of spaces still becomes a field with an empty name after Trim.
            var parts = semicolonSeparatedList.Split(new[] {';'}, StringSplitOptions.RemoveEmptyEntries);
            
            foreach (var part in parts)
                Add(new UserDefinedField {Name = part.Trim()});
        }

        public override string ToString()
        {
            return String.Format("UserDefinedFields: Count={0}", Count);
        }
    }
}
