namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// A base class for a query parameter.
    /// </summary>
    public abstract class QueryParameter
    {
        /// <summary>
        /// Instantiates a new instance of the <see cref="QueryParameter"/> class. 
        /// </summary>
        protected QueryParameter()
        {
        }

        /// <summary>
        /// Instantiates an instance of the <see cref="QueryParameter"/> class with a specified field name.
        /// </summary>
        /// <param name="fieldName">The field name of the parameter.</param>
        protected QueryParameter(string fieldName)
        {
            // The field name is not validated here, but QueryParameterList uses it as a dictionary
            // key, so a null name throws when the parameter is added there.
            _fieldName = fieldName;
        }

        /// <summary>
        /// Gets or sets the field name of the parameter.
        /// </summary>
        /// <value>The field name of the parameter.</value>
        public string FieldName
        {
            get { return _fieldName; }
            set { _fieldName = value; }
        }

        /// <summary>
        /// Stores the field name.
        /// </summary>
        private string _fieldName;
    }
}
