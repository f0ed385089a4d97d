/*
 * Returns an autocomplete result: two return values, a list of suggestion entries and a single
 * CompleteResult, all kept in the container. SuggestionsToList flattens the suggestions into
 * key/detail pairs by calling SuggestionToKvp on each entry. SuggestionToKvp is public and static,
 * so one entry can also be converted on its own. DataClassAutoCompleteEntry holds the fields of
 * one suggestion, and DataClassAutoCompleteEntryList is the typed set of them.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable()]
	public class DataClassAutoCompleteOut : DataContainer
	{
		#region Construction

		/// <summary>
		/// The empty constructor puts empty strings into both return values and null into both
		/// children, so these keys exist with these defaults. The element constructor below writes
		/// none of them.
		/// </summary>
		public DataClassAutoCompleteOut()
		{
			ReturnValue = "";
			ReturnValue2 = "";
			Suggestions = null;
			CompleteResult = null;
		}

		public DataClassAutoCompleteOut(IDataContainerElement container) : base(container) { }
		#endregion

		#region Properties

		public string ReturnValue
		{
			get { return GetValue<string>("ReturnValue"); }
			set { this["ReturnValue"] = value; }
		}

		public string ReturnValue2
		{
			get { return GetValue<string>("ReturnValue2"); }
			set { this["ReturnValue2"] = value; }
		}

		public Renlarex.Shared.RealTimeData.Common.DataClassAutoCompleteEntryList Suggestions
		{
			// No factory is passed to GetChild here, which is why SuggestionsToList checks this
			// property for null before iterating it.
			get { return GetChild<DataClassAutoCompleteEntryList>("Suggestions"); }
			set { SetChild<DataClassAutoCompleteEntryList>(value, "Suggestions"); }
		}

		public Renlarex.Shared.RealTimeData.Common.DataClassAutoCompleteEntry CompleteResult
		{
			get { return GetChild<DataClassAutoCompleteEntry>("CompleteResult"); }
			set { SetChild<DataClassAutoCompleteEntry>(value, "CompleteResult"); }
		}
		#endregion

		#region Methods

		/// <summary>
		/// Builds a new list in suggestion order and returns it empty when Suggestions is null or
		/// holds no entries. hasSegment2 is passed unchanged to each conversion.
		/// </summary>
		public List<KeyValuePair<string,List<string>>> SuggestionsToList(bool hasSegment2)
		{
			var newList = new List<KeyValuePair<string, List<string>>>();

			if (Suggestions != null && Suggestions.Count > 0)
			{
				foreach (var item in Suggestions)
				{
					var kvp = SuggestionToKvp(hasSegment2, item);
					newList.Add(kvp);
				}
			}

			return newList;
		}

		/// <summary>
		/// Builds the detail list from the optional LocatorValue, then Info1A and Info1B, and adds
		/// Info2A and Info2B only when hasSegment2 is true. For example, LocatorValue "L", Info1A
		/// "a", Info1B "b" and hasSegment2 false give Key mapped to ["L", "a", "b"]. With
		/// LocatorValue null and hasSegment2 true, the result is [Info1A, Info1B, Info2A, Info2B].
		/// </summary>
		public static KeyValuePair<string, List<string>> SuggestionToKvp(bool hasSegment2, DataClassAutoCompleteEntry item)
		{
			var details = new List<string>();

			if (item.LocatorValue != null)
				details.Add(item.LocatorValue);
			// The Info values are added even when null, so their count stays fixed. Only a missing
			// LocatorValue is skipped, which moves every later value one place forward.
			details.Add(item.Info1A);
			details.Add(item.Info1B);
			if (hasSegment2)
			{
				details.Add(item.Info2A);
				details.Add(item.Info2B);
			}

			// Key is used as it is. KeyExtension, LocatorSign and the data class name and title do
			// not appear in the pair.
			return new KeyValuePair<string, List<string>>(item.Key, details);
		}
		#endregion
	}

	/// <summary>
	/// One suggestion row; SuggestionToKvp copies its locator and Info values into the detail list.
	/// </summary>
	[Serializable()]
	public class DataClassAutoCompleteEntry : DataContainer
	{
		#region Construction

		public DataClassAutoCompleteEntry() { }
		#endregion

		#region Properties

		public string Key
		{
			get { return GetValue<string>("Key"); }
			set { this["Key"] = value; }
		}

		public string KeyExtension
		{
			get { return GetValue<string>("KeyExtension"); }
			set { this["KeyExtension"] = value; }
		}

		public string LocatorValue
		{
			get { return GetValue<string>("LocatorValue"); }
			set { this["LocatorValue"] = value; }
		}

		public string LocatorSign
		{
			get { return GetValue<string>("LocatorSign"); }
			set { this["LocatorSign"] = value; }
		}

		public string Info1A
		{
			get { return GetValue<string>("Info1A"); }
			set { this["Info1A"] = value; }
		}

		public string Info1B
		{
			get { return GetValue<string>("Info1B"); }
			set { this["Info1B"] = value; }
		}

		public string Info2A
		{
			get { return GetValue<string>("Info2A"); }
			set { this["Info2A"] = value; }
		}

		public string Info2B
		{
			get { return GetValue<string>("Info2B"); }
			set { this["Info2B"] = value; }
		}

		public string DataClassFullname
		{
			get { return GetValue<string>("DataClassFullname"); }
			set { this["DataClassFullname"] = value; }
		}

		public string DataClassTitle
		{
			get { return GetValue<string>("DataClassTitle"); }
			set { this["DataClassTitle"] = value; }
		}
		#endregion
	}

	/// <summary>
	/// Typed set of entries. Count comes from the base set and is the only detail ToString reports.
	/// </summary>
	[Serializable()]
	public class DataClassAutoCompleteEntryList : DataContainerSet<DataClassAutoCompleteEntry>
	{
		#region Construction

		public DataClassAutoCompleteEntryList() { }
		#endregion

		#region Methods

		public override string ToString()
		{
			return string.Format("DataClassAutoCompleteEntryList: Count={0}", Count);
		}
		#endregion
	}
}
