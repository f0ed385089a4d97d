using System;
using System.Collections.Generic;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
    /// <summary>
    /// Parameters für GetFieldValue
    /// </summary>
    public class GetFieldValueParameters : MacroParametersBase
    {
        #region Contructors
        /// <summary>
        /// Initializes a new instance of the <see cref="GetFieldValueParameters"/> class.
        /// </summary>
        public GetFieldValueParameters()
        {
            // Defaults to string type and an empty, non-null Result. ResultList stays null until
            // it is assigned.
            DataType = Enumerations.DataTypeSimple.String;
            Result = "";
        }
        #endregion
        /// <summary>
        /// Gets or sets the name of the property.
        /// </summary>
        /// <value>The name of the property.</value>
        public string PropertyName { get; set; }

        /// <summary>
        /// Gets or sets the type of the data.
        /// </summary>
        /// <value>The type of the data.</value>
        public Enumerations.DataTypeSimple DataType { get; set; }

        /// <summary>
        /// Gets or sets the result.
        /// </summary>
        /// <value>The result.</value>
        public string Result { get; set; }

        /// <summary>
        /// Gets or sets the result list.
        /// </summary>
        /// <value>The result list.</value>
        public List<string> ResultList { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is value list.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is value list; otherwise, <c>false</c>.
        /// </value>
        public bool IsValueList { get; set; }
    }
}
