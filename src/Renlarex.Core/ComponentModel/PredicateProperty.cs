using System.Collections.Generic;

namespace Renlarex.Core.ComponentModel
{
    /// <summary>
    ///     PredicateProperty
    /// </summary>
    public class PredicateProperty
    {
        /// <summary>
        ///     Initializes a new instance of the <see cref="PredicateProperty" /> class.
        /// </summary>
        /// <param name="name">The name.</param>
        /// <param name="value">The value.</param>
        public PredicateProperty(string name, object value)
            : this(name, value, ComparisonOperatorType.Equal)
        {
        }

        /// <summary>
        ///     Initializes a new instance of the <see cref="PredicateProperty" /> class.
        /// </summary>
        /// <param name="name">The name.</param>
        /// <param name="value">The value.</param>
        /// <param name="comparisonOperator">The comparison operator.</param>
        public PredicateProperty(string name, object value, ComparisonOperatorType comparisonOperator)
        {
            // One filter condition: the property named Name is compared with Value using
            // ComparisonOperator. The two-argument constructor uses Equal.
            Name = name;
            Value = value;
            ComparisonOperator = comparisonOperator;
        }

        /// <summary>
        ///     Gets or sets the name.
        /// </summary>
        /// <value>The name.</value>
        public string Name { get; set; }
        /// <summary>
        ///     Gets or sets the value.
        /// </summary>
        /// <value>The value.</value>
        public object Value { get; set; }
        /// <summary>
        ///     Gets or sets the comparison operator.
        /// </summary>
        /// <value>The comparison operator.</value>
        public ComparisonOperatorType ComparisonOperator { get; set; }
    }

    /// <summary>
    ///     PredicateProperty collection
    /// </summary>
    public class PredicatePropertyCollection : List<PredicateProperty>
    {
        /// <summary>
        ///     Adds the specified property name.
        /// </summary>
        /// <param name="name">The property name.</param>
        /// <param name="value">The value.</param>
        /// <param name="comparisonOperator">The comparison operator.</param>
        public void Add(string name, object value, ComparisonOperatorType comparisonOperator)
        {
            // Convenience overload that wraps the three parts in a new PredicateProperty.
            // Duplicate names are not checked and are all kept.
            Add(new PredicateProperty(name, value, comparisonOperator));
        }

        /// <summary>
        ///     Adds the specified property name using Equals as comparer.
        /// </summary>
        /// <param name="name"></param>
        /// <param name="value">The value.</param>
        public void AddEquals(string name, object value)
        {
            // Same as Add with ComparisonOperatorType.Equal.
            Add(new PredicateProperty(name, value, ComparisonOperatorType.Equal));
        }
    }
}
