namespace Renlarex.Shared.RealTimeData.Common
{
    using System;
    using System.Text;
    using System.Runtime;

    using Renlarex.Core.ComponentModel;
    using Renlarex.Core.Data;

    /// <summary>
    /// The contact object.
    /// </summary>
    [Serializable]
    public class Ansprechpartner : DataContainer
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="Ansprechpartner" /> class.
        /// </summary>
        public Ansprechpartner()
        {
        }

        /// <summary>
        /// The contact object.
        /// </summary>
        /// <param name="container">
        /// The IDataContainerElement that should be wrapped by this container.
        /// </param>
        public Ansprechpartner(IDataContainerElement container)
            : base(container)
        {
        }

        #region Overloaded methods

        /// <summary>
        /// A string representation of the object.
        /// </summary>
        /// <returns>A string that represents the current object.</returns>
        public override string ToString()
        {
            // Same field dump as Beleg: one "key = value" line per stored field.
            StringBuilder sb = new StringBuilder();
            object value = null;
            foreach (string key in this.FieldNames)
            {
                value = this[key];
                sb.Append(key);
                sb.Append(" = ");
                // A null field gives an empty value instead of an exception.
                sb.AppendLine(value != null ? value.ToString() : string.Empty);
            }

            return sb.ToString();
        }

        #endregion
    }
}
