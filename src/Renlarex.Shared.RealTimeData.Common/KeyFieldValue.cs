/*
 * Holds one key value as a serializable metadata element: a data type plus a string value. Both
 * are kept as named entries ("DataType", "Value") in the base class through its Fill, indexer and
 * GetValue, not in fields of their own. Equality and hashing use both parts and treat a null Value
 * the same as an empty string.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common {
	[Serializable()]
	public class KeyFieldValue : MetadataElement {
		public KeyFieldValue() { }

		public KeyFieldValue(IDataContainerElement container)
			: base(container) { }

		public KeyFieldValue(Enumerations.DataTypeExtended datatype, string value) {
			this.Fill("DataType", datatype);
			this.Fill("Value", value);
		}

		public Enumerations.DataTypeExtended DataType {
			get { return GetValue<Enumerations.DataTypeExtended>("DataType"); }
			set { this["DataType"] = value; }
		}
		public string Value {
			get { return GetValue<string>("Value"); }
			set { this["Value"] = value; }
		}

		#region standard overrides
		
		public override bool Equals(object obj) { return this.Equals(obj as KeyFieldValue); }
		
		public bool Equals(KeyFieldValue obj) {
			if ((object) obj == null) { return false; }

			// datatypes must match
			if (this.DataType != obj.DataType) { return false; }

			// string values must match
			if ((this.Value ?? string.Empty) != (obj.Value ?? string.Empty)) { return false; }

			// compared items match
			return true;
		}

		public override int GetHashCode() {
			// A null and an empty Value hash alike, as Equals requires. Because * binds tighter
			// than ^, only the data type is multiplied by 11 before the xors.
			return 0x1267 ^ (int) this.DataType * 11 ^ (this.Value ?? string.Empty).GetHashCode();
		}

		public override string ToString() {
			return string.Format(@"{0} ({1})", this.Value, this.DataType);
		}

		#endregion
	}
}
