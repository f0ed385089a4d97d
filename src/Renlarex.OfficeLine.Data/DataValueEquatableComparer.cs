using System;

using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Data
{
	/// <summary>
	/// Provides a class to compare values (usually from a data object, database related).
	/// </summary>
	public class DataValueEquatableComparer
	{
		private static readonly DataValueEquatableComparer _emptyStringAsNullComparer = new DataValueEquatableComparer(true);
		private static readonly DataValueEquatableComparer _defaultComparer = new DataValueEquatableComparer();

		private bool _emptyStringEqualsNull;

		/// <summary>
		/// Create and initialize a new empty <see cref="DataValueEquatableComparer"/>.
		/// </summary>
		public DataValueEquatableComparer()
			: this(false)
		{
		}

		/// <summary>
		/// Create and initialize a new <see cref="DataValueEquatableComparer"/> with the 'Emtpy String equals NULL switch'.
		/// </summary>
		/// <param name="emptyStringEqualsNull">Indicates if 'Empty String' must be inspected as if it were NULL.</param>
		public DataValueEquatableComparer(bool emptyStringEqualsNull)
		{
			_emptyStringEqualsNull = emptyStringEqualsNull;
		}

		/// <summary>
		/// Gets an specialized instance that compares empty strings as null.
		/// </summary>
		public static DataValueEquatableComparer EmptyStringAsNullComparer
		{
			get {
				return _emptyStringAsNullComparer;
			}
		}

		/// <summary>
		/// Gets a default instance of this class.
		/// </summary>
		public static DataValueEquatableComparer DefaultComparer
		{
			get {
				return DataValueEquatableComparer._defaultComparer;
			}
		}

		/// <summary>
		/// Determines where the specified objects are equatable.
		/// </summary>
		/// <param name="x">The first object to compare.</param>
		/// <param name="y">The second object to compare.</param>
		/// <returns></returns>
		public bool AreEqual(object x, object y)
		{
			bool isNullX = (x == null) || (x == DBNull.Value);
			bool isNullY = (y == null) || (y == DBNull.Value);
			if (isNullX && isNullY) {
				return true;
			}
			if (_emptyStringEqualsNull) {
				if (!isNullX && (x is string)) {
					isNullX = string.IsNullOrEmpty(ConversionHelper.ToString(x));
				}
				if (!isNullY && (y is string)) {
					isNullY = string.IsNullOrEmpty(ConversionHelper.ToString(y));
				}
				if (isNullX && isNullY) {
					return true;
				}
			}
			return object.Equals(x, y);
		}
	}
}
