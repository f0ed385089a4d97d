/*
 * Holds one WHERE-clause condition: a field name from QueryParameter, a comparison type, and one
 * or two values. The second value serves the range comparisons. ComparisonOperatorSql turns the
 * comparison type into SQL operator text.
 */
using System;

namespace Renlarex.OfficeLine.Data
{
    [Serializable]
    public class ClauseParameter : QueryParameter
    {
        #region Private & internal fields

        private ClauseParameterComparisonType _comparisonType;
        private object _value;
        private object _value2;

        #endregion

        #region Public constructors

        public ClauseParameter()
        {
        }

        /// <summary>
        /// Defaults to Equals, so ClauseParameter("Id", 5) describes Id = 5.
        /// </summary>
        public ClauseParameter(string fieldName, object value)
            : this(fieldName, value, ClauseParameterComparisonType.Equals)
        {
        }
        /// <summary>
        /// Sets the second operand after the three-argument constructor has set the field, the
        /// first value and the comparison. Between and NotBetween use it as their second operand.
        /// </summary>
        public ClauseParameter(string fieldName, object value1, object value2, ClauseParameterComparisonType comparisonType)
            : this(fieldName, value1, comparisonType)
        {
            _value2 = value2;
        }

        public ClauseParameter(string fieldName, object value, ClauseParameterComparisonType comparisonType)
            : base(fieldName)
        {
            _comparisonType = comparisonType;
            _value = value;
        }

        #endregion

        #region Public properties

        public ClauseParameterComparisonType ComparisonType
        {
            get { return _comparisonType; }
            set { _comparisonType = value; }
        }

        /// <summary>
        /// Operators come back without surrounding spaces or operands. Any comparison value without
        /// a case, for example one cast from an undefined integer, falls back to "=".
        /// </summary>
        public string ComparisonOperatorSql
        {
            get
            {
                switch (_comparisonType)
                {
                    case ClauseParameterComparisonType.Equals:
                        return "=";
                        
                    case ClauseParameterComparisonType.NotEquals:
                        return "<>";
                        
                    case ClauseParameterComparisonType.GreaterThen:
                        return ">";
                        
                    case ClauseParameterComparisonType.LessThen:
                        return "<";
                        
                    case ClauseParameterComparisonType.GreaterOrEqals:
                        return ">=";
                        
                    case ClauseParameterComparisonType.LessOrEqals:
                        return "<=";
                        
                    case ClauseParameterComparisonType.Like:
                        return "LIKE";
                        
                    case ClauseParameterComparisonType.NotLike:
                        return "NOT LIKE";

                    case ClauseParameterComparisonType.Between:
                        return "BETWEEN";

                    case ClauseParameterComparisonType.NotBetween:
                        return "NOT BETWEEN";

                    default:
                        return "=";
                }
            }
        }

        public object Value
        {
            get { return _value; }
            set { _value = value; }
        }

        public object Value2
        {
            get { return _value2; }
            set { _value2 = value; }
        }
        #endregion
    }
}
