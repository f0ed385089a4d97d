/*
 * Combines element hashes into one running value: it starts at 17, and each Add multiplies it by
 * 31 and adds the element's hash, with a default value adding 0. For example, Add(5) on a new
 * builder gives 5 + 17 * 31 = 532.
 */
using System.Collections.Generic;

namespace Renlarex.Core.Tools {
    public class HashCodeBuilder {
        private int _hashCode;

        public HashCodeBuilder() {
            _hashCode = 17;
        }

        public void Add<T>(T obj) {
            int subHash = EqualityComparer<T>.Default.Equals(obj, default(T)) ? 0 : obj.GetHashCode();
            _hashCode = subHash + _hashCode * 31;
        }

        public int HashCode {
            get { return _hashCode; }
        }
    }
}
