using System;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Specifies a sort order for a query.
    /// </summary>
    [Serializable]
    public class OrderByParameter : QueryParameter
    {
        #region Constructors

        /// <summary>
        /// Initializes a new instance of the <see cref="OrderByParameter"/> class.
        /// </summary>
        public OrderByParameter()
        {
        }
        /// <summary>
        /// Initializes a new instance of the <see cref="OrderByParameter"/> class with the specified name.
        /// </summary>
        /// <param name="fieldName">The field name for the sort.</param>
        /// <remarks>The sort order of this overloaded constructor defaults to
        /// <see cref="OrderByParameterType.Ascending"/>.</remarks>
        public OrderByParameter(string fieldName) :
            this(fieldName, OrderByParameterType.Ascending)
        {
        }
        /// <summary>
        /// Initializes a new instance of the <see cref="OrderByParameter"/> class with the specified name.
        /// </summary>
        /// <param name="fieldName">The field name for the sort.</param>
        /// <param name="orderBy">The sort order.</param>
        public OrderByParameter(string fieldName, OrderByParameterType orderBy) :
            base(fieldName)
        {
            _orderBy = orderBy;
        }

        #endregion Constructors

        #region Public Properties

        /// <summary>
        /// Gets or sets the order-by type.
        /// </summary>
        /// <value>The order-by type.</value>
        public OrderByParameterType OrderByType
        {
            get { return _orderBy; }
            set { _orderBy = value; }
        }

        /// <summary>
        /// Gets the SQL representation of the type of sort order.
        /// <value>SQL representation of an order-by clause, that is, "ASC" or "DESC".</value>
        /// </summary>
        public string OrderByOperatorSql
        {
            get
            {
                // Any value other than Descending, including an undefined enum value, sorts
                // ascending, and so does the default enum value.
                switch (_orderBy)
                {
                    case OrderByParameterType.Ascending:
                        return "ASC";

                    case OrderByParameterType.Descending:
                        return "DESC";

                    default:
                        return "ASC";
                }
            }
        }

        /// <summary>
        /// The type of sort
        /// </summary>
        private OrderByParameterType _orderBy;

        #endregion Public Properties
    }
}
