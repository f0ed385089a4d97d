using System;
using System.Collections.Generic;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Represents a list of parameters for query criteria.
    /// </summary>
    [Serializable]
    public class QueryParameterList
    {
        #region Constructors

        /// <summary>
        /// Initializes the <b>QueryParameterList</b> class.
        /// </summary>
        public QueryParameterList()
        {
            // Each kind is keyed by field name, so at most one parameter per field is held for
            // each kind.
            _clauseList = new Dictionary<string, ClauseParameter>();
            _dataList = new Dictionary<string, DataParameter>();
            _orderbyList = new Dictionary<string, OrderByParameter>();
        }

        #endregion Constructors

        #region Public Methods

        /// <summary>
        /// Removes all parameters.
        /// </summary>
        public void Clear()
        {
            _clauseList.Clear();
            _dataList.Clear();
            _orderbyList.Clear();
        }

        #endregion Public Methods

        #region Public Properties

        /// <summary>
        /// Gets or sets the uncommitted snapshot flag.
        /// </summary>
        public bool UncommittedSnapshot
        {
            get { return _uncommittedSnapshot; }
            set { _uncommittedSnapshot = value; }
        }

        /// <summary>
        /// Adds a parameter to the list.
        /// </summary>
        /// <param name="parameter">The parameter to add.</param>
        public void Add(QueryParameter parameter)
        {

            // The type checks run in order and the first match wins. A parameter of any other
            // type, or null, is silently ignored.
            ClauseParameter clauseParameter = parameter as ClauseParameter;
            DataParameter dataParameter = parameter as DataParameter;
            OrderByParameter orderByParameter = parameter as OrderByParameter;

            if (clauseParameter != null)
            {
                AddClauseParameter(clauseParameter);
                return;
            }
            if (dataParameter != null)
            {
                AddDataParameter(dataParameter);
                return;
            }
            if (orderByParameter != null)
            {
                AddOrderByParameter(orderByParameter);
                return;
            }
        }

        /// <summary>
        /// Adds a clause parameter to the list.
        /// </summary>
        /// <param name="parameter">The parameter to add.</param>
        /// <remarks>This overload does not support adding a value parameter as an
        /// exact duplicate of an existing value parameter.  If an exiting value
        /// parameter exists with the same name, the value represented in the
        /// existing parameter will be used.</remarks>
        public void AddClauseParameter(ClauseParameter parameter)
        {
            // The first parameter added for a field wins, and later ones for the same field are
            // dropped without notice. A null FieldName throws ArgumentNullException.
            if (!_clauseList.ContainsKey(parameter.FieldName))
            {
                _clauseList.Add(parameter.FieldName, parameter);
            }
        }

        /// <summary>
        /// Adds a data parameter to the list.
        /// </summary>
        /// <param name="parameter">The parameter to add.</param>
        /// <remarks>This overload does not support adding a data parameter as an
        /// exact duplicate of an existing lookup parameter.  If an exiting data
        /// parameter exists with the same name, the value represented in the
        /// existing parameter will be used.</remarks>
        public void AddDataParameter(DataParameter parameter)
        {
            // The first data parameter added for a field is kept, and later duplicates are
            // ignored.
            if (!_dataList.ContainsKey(parameter.FieldName))
            {
                _dataList.Add(parameter.FieldName, parameter);
            }
        }

        /// <summary>
        /// Adds a order-by parameter to the list.
        /// </summary>
        /// <param name="parameter">The parameter to add.</param>
        /// <remarks>This overload does not support adding a order-by parameter as an
        /// exact duplicate of an existing parameter.  If an exiting order-by
        /// parameter exists with the same name, the existing value
        /// parameter will be used.</remarks>
        public void AddOrderByParameter(OrderByParameter parameter)
        {
            // The first order-by for a field is kept, so a later call cannot change the direction;
            // change OrderByType on the existing parameter instead.
            if (!_orderbyList.ContainsKey(parameter.FieldName))
            {
                _orderbyList.Add(parameter.FieldName, parameter);
            }
        }

        /// <summary>
        /// Adds a clause parameter to the list.
        /// </summary>
        /// <param name="fieldName">The name of the clause parameter.</param>
        /// <param name="value">The value of the clause parameter.</param>
        /// <param name="comparisonType">The type of comparison for the clause.</param>
        /// <returns>This list, so that further parameters can be chained.</returns>
        public QueryParameterList AddClauseParameter(string fieldName, object value, ClauseParameterComparisonType comparisonType)
        {
            AddClauseParameter(
                new ClauseParameter(fieldName, value, comparisonType)
            );
            return this;
        }

        /// <summary>
        /// Adds a clause parameter, which compares equality to the list.
        /// </summary>
        /// <param name="fieldNameForEquals">The name of the clause parameter.</param>
        /// <param name="value">The value of the clause parameter.</param>
        /// <returns>This list, so that further parameters can be chained.</returns>
        public QueryParameterList AddClauseParameter(string fieldNameForEquals, object value)
        {
            AddClauseParameter(
                new ClauseParameter(fieldNameForEquals, value, ClauseParameterComparisonType.Equals)
            );
            return this;
        }

        /// <summary>
        /// Adds a lookup parameter to the list. A lookup parameter
        /// is a parameter that will be filled in my the database provider.
        /// </summary>
        /// <param name="fieldName">The name of the data parameter.</param>
        public void AddLookupParameter(string fieldName)
        {
            AddDataParameter(new DataParameter(fieldName));
        }

        /// <summary>
        /// Adds a data parameter to the list.
        /// </summary>
        /// <param name="fieldName">The name of the data parameter.</param>
        /// <param name="value">The value of the data parameter.</param>
        public void AddDataParameter(string fieldName, object value)
        {
            AddDataParameter(new DataParameter(fieldName, value));
        }

        /// <summary>
        /// Adds a order-by parameter to the list.
        /// </summary>
        /// <param name="fieldName">The field to sort by.</param>
        /// <param name="orderByType">The type of sort.</param>
        public void AddOrderByParameter(string fieldName, OrderByParameterType orderByType)
        {
            AddOrderByParameter(new OrderByParameter(fieldName, orderByType));
        }

        /// <summary>
        /// Adds an order-by parameter that will be sorted in ascended order to the list.
        /// </summary>
        /// <param name="fieldNameForAscOrder">The field to sort by.</param>
        public void AddOrderByParameter(string fieldNameForAscOrder)
        {
            AddOrderByParameter(new OrderByParameter(fieldNameForAscOrder, OrderByParameterType.Ascending));
        }

        /// <summary>
        /// Gets the clause parameters in this list of parameters.
        /// </summary>
        /// <value>The clause parameters of this list.</value>
        public ICollection<ClauseParameter> ClauseParameters
        {
            // Dictionary.Values is a live view and its order is not guaranteed, so ORDER BY text
            // built from it may not follow the order in which the parameters were added.
            get { return _clauseList.Values; }
        }

        /// <summary>
        /// Gets the data parameters in this list of parameters.
        /// </summary>
        /// <value>The data parameters of this list.</value>
        public ICollection<DataParameter> DataParameters
        {
            get { return _dataList.Values; }
        }

        /// <summary>
        /// Gets the order-by parameters for this list of parameters.
        /// </summary>
        /// <value>The order-by parameters of this list.</value>
        public ICollection<OrderByParameter> OrderByParameters
        {
            get { return _orderbyList.Values; }
        }
        #endregion Public Properties

        /// <summary>
        /// Stores the uncommitted flag.
        /// </summary>
        private bool _uncommittedSnapshot;

        /// <summary>
        /// Stores a list of clause parameters.
        /// </summary>
        private Dictionary<string, ClauseParameter> _clauseList;
        /// <summary>
        /// Stores a list of data parameters.
        /// </summary>
        private Dictionary<string, DataParameter> _dataList;
        /// <summary>
        /// Stores a list of order-by parameters.
        /// </summary>
        private Dictionary<string, OrderByParameter> _orderbyList;
    }
}
