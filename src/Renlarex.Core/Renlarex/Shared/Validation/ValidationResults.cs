/*
 * Collects validation failures in the order they are added. A set counts as valid only while it
 * holds no entries.
 */
using System.Collections;
using System.Collections.Generic;

namespace Renlarex.Shared.Validation
{
    public class ValidationResults : IEnumerable<ValidationResult>
    {
        private readonly List<ValidationResult> _innerList = new List<ValidationResult>();

        /// <summary>
        /// Both Add overloads return this same instance so calls can be chained, and the sequence
        /// overload ignores null.
        /// </summary>
        public ValidationResults Add(ValidationResult item)
        {
            _innerList.Add(item);
            return this;
        }

        public ValidationResults Add(IEnumerable<ValidationResult> items)
        {
            if (items != null)
                _innerList.AddRange(items);
            return this;
        }

        public ValidationResult this[int index]
        {
            get { return _innerList[index]; }
        }

        public void Clear()
        {
            _innerList.Clear();
        }

        public int Count
        {
            get { return _innerList.Count; }
        }

        /// <summary>
        /// IsValid is true for an empty collection, which includes the state right after Clear.
        /// </summary>
        public bool IsValid
        {
            get { return _innerList.Count == 0; }
        }

        IEnumerator<ValidationResult> IEnumerable<ValidationResult>.GetEnumerator()
        {
            return _innerList.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return _innerList.GetEnumerator();
        }
    }
}
