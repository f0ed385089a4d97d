/*
 * Holds FestkontoList items keyed by their Typ and Steuercode pair, so callers can test, fetch and
 * remove entries by that pair without building the string key themselves.
 */
using System.Collections.ObjectModel;
using System.Globalization;

namespace Renlarex.OfficeLine.Engine {

	/// <summary>
	/// An internal used collection class containing FestkontoList items.
	/// </summary>
	internal class FestkontenListCollection : KeyedCollection<string, FestkontoList> {

		#region KeyedCollection<string, FestkontoList>

		protected override string GetKeyForItem(FestkontoList item) {
			return GetKeyForItem(item.Typ, item.Steuercode);
		}

		public bool Contains(short typ, short steuercode) {
			return base.Contains(GetKeyForItem(typ, steuercode));
		}

		/// <summary>
		/// Typ 3 with Steuercode 12 gives "3;12"; the separator keeps pairs such as 1/23 and 12/3
		/// apart, and invariant culture keeps keys independent of the thread culture.
		/// </summary>
		private static string GetKeyForItem(short typ, short steuercode) {
			return string.Format(CultureInfo.InvariantCulture, "{0};{1}", typ, steuercode);
		}

		public bool Remove(short typ, short steuercode) {
			return base.Remove(GetKeyForItem(typ, steuercode));
		}

		/// <summary>
		/// Throws KeyNotFoundException when no item has this pair; use Contains first.
		/// </summary>
		public FestkontoList this[short typ, short steuercode] {
			get {
				return base[GetKeyForItem(typ, steuercode)];
			}
		}

		#endregion
	}
}
