using System.Collections;
using System.Collections.Generic;

namespace Renlarex.Shared.RealTimeData.Common {
	/// <summary>
	/// Values keyed by an int index; gaps between indices are allowed.
	/// </summary>
	public class KeyFieldValues : IEnumerable<KeyValuePair<int, KeyFieldValue>> {
		private readonly Dictionary<int, KeyFieldValue> _values = new Dictionary<int, KeyFieldValue>();

		public KeyFieldValue this[int index] {
			get {
				KeyFieldValue value;
				// A missing index returns null instead of throwing.
				this._values.TryGetValue(index, out value);
				return value;
			}
			// Adds a new index or replaces the value already stored there.
			set { this._values[index] = value; }
		}
		public int Count {
			get { return this._values.Count; }
		}
		public bool HasItems {
			get { return this.Count > 0; }
		}

		#region standard methods
		
		public override bool Equals(object obj) { return this.Equals(obj as KeyFieldValues); }
		
		public bool Equals(KeyFieldValues obj) {
			// null handling
			if (obj == null) { return false; }
			// item counts must match
			if (this.Count != obj.Count) { return false; }

			// compare all items but break on mismatch
			// Each pair is looked up by its key in the other collection; with the equal counts
			// checked above, that covers every pair of both.
			foreach (KeyValuePair<int, KeyFieldValue> current in this) {
				KeyFieldValue comparison;

				// keys must match
				if (!obj._values.TryGetValue(current.Key, out comparison)) { return false; }
				// values must match
				if (!current.Value.Equals(comparison)) { return false; }
			}

			// everything checked successfully
			return true;
		}

		public override int GetHashCode() {
			// xor all keys and values
			int code = 47*this.Count;
			foreach (KeyValuePair<int, KeyFieldValue> pair in this) {
				code ^= pair.Key*13;
				code ^= pair.Value.GetHashCode();
			}
			return code;
		}
		
		#endregion
		#region IEnumerable implementation

		public IEnumerator<KeyValuePair<int, KeyFieldValue>> GetEnumerator() {
			return this._values.GetEnumerator();
		}
		
		IEnumerator IEnumerable.GetEnumerator() { return this.GetEnumerator(); }

		#endregion
	}
}
