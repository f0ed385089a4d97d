#region

using System;
using System.Collections.Generic;
using System.ComponentModel;

#endregion

namespace Renlarex.Core.ComponentModel
{
    /// <summary>
    /// PropertyComparer
    /// <example>
    /// <![CDATA[_dataTableBinder.DataTable.Use(info).On<myType>(info => new PropertyComparer<myType>(info, ListSortDirection.Ascending));]]>
    /// </example>
    /// </summary>
    /// <typeparam name="T"></typeparam>
    public class PropertyComparer<T> : IComparer<T>
    {
        /// <summary>
        /// The descriptor is used only for its Name. The value is read by reflection from each
        /// item's runtime type.
        /// </summary>
        private readonly PropertyDescriptor _property;
        private readonly ListSortDirection _direction;

        /// <summary>
        /// Initializes a new instance of the <see cref="PropertyComparer{T}"/> class.
        /// </summary>
        /// <param name="property">The property.</param>
        /// <param name="direction">The direction.</param>
        public PropertyComparer(PropertyDescriptor property, ListSortDirection direction)
        {
            _property = property;
            _direction = direction;
        }

        /// <summary>
        /// Compares the specified x.
        /// </summary>
        /// <param name="x">The x.</param>
        /// <param name="y">The y.</param>
        /// <returns></returns>
        public int Compare(T x, T y)
        {
            object xValue = GetPropertyValue(x, _property.Name);
            object yValue = GetPropertyValue(y, _property.Name);

            // The direction is fixed per comparer instance. Descending is the negated ascending
            // result.
            return _direction == ListSortDirection.Ascending ? CompareAscending(xValue, yValue) : CompareDescending(xValue, yValue);
        }

        /// <summary>
        /// Equalses the specified x.
        /// </summary>
        /// <param name="x">The x.</param>
        /// <param name="y">The y.</param>
        /// <returns></returns>
        public bool Equals(T x, T y)
        {
            // Not part of IComparer<T>. Throws NullReferenceException when x is null.
            return x.Equals(y);
        }

        /// <summary>
        /// Gets the hash code.
        /// </summary>
        /// <param name="obj">The object.</param>
        /// <returns>The hash code of the object.</returns>
        public int GetHashCode(T obj)
        {
            // Throws NullReferenceException when obj is null.
            return obj.GetHashCode();
        }

        /// <summary>
        /// Compares the ascending.
        /// </summary>
        /// <param name="xValue">The x value.</param>
        /// <param name="yValue">The y value.</param>
        /// <returns></returns>
        static int CompareAscending(object xValue, object yValue)
        {
            int result;

            // A comparable x decides the result itself, including against a null y or a y of
            // another type.
            if (xValue is IComparable)
                result = ((IComparable)xValue).CompareTo(yValue);
            else if (yValue is IComparable)
            {
                result = ((IComparable)yValue).CompareTo(xValue);
                // Negated so the sign stays relative to x after asking y.
                result *= -1;
            }
            else if (xValue == null && yValue == null)
                result = 0;
            else if (xValue != null && xValue.Equals(yValue))
                result = 0;
            else
                result = string.Compare(xValue == null ? null : xValue.ToString(), yValue == null ? null : yValue.ToString(), StringComparison.Ordinal);
            // Without IComparable on either side and with unequal values, the order falls back to
            // ordinal comparison of the ToString text.
            return result;
        }


        /// <summary>
        /// Compares the descending.
        /// </summary>
        /// <param name="xValue">The x value.</param>
        /// <param name="yValue">The y value.</param>
        /// <returns></returns>
        static int CompareDescending(object xValue, object yValue)
        {
            // Swapping direction only flips the sign of the ascending result.
            return CompareAscending(xValue, yValue) * -1;
        }

        /// <summary>
        /// Gets the property value.
        /// </summary>
        /// <param name="value">The value.</param>
        /// <param name="property">The property.</param>
        /// <returns></returns>
        static object GetPropertyValue(T value, string property)
        {
            // GetProperty returns null for an unknown name, and the chained call then throws
            // NullReferenceException.
            return value.GetType().GetProperty(property).GetValue(value, null);
        }
    }
}
