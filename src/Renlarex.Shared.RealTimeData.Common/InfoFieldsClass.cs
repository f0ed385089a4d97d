/*
 * Parses a comma-separated list into a set of InfoField elements keyed by Name. CreateFromList
 * splits only on commas at top level, outside square brackets, parentheses and double quotes. It
 * trims each piece and drops a trailing " asc" or " desc" word before storing the name. ToString
 * goes the other way, joining the names with bare commas, so sort words are not kept.
 */
using System.Collections.Generic;
using System.Text;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

// ReSharper disable once CheckNamespace
namespace Renlarex.Shared.RealTimeData.Common
{
	[System.Serializable()]
	[MetadataType]
	public class InfoField : MetadataElement
	{
		/// <summary>
		/// Name alone forms the key. Every constructor registers it, and the Name setter calls
		/// OnKeyChanged after storing the value.
		/// </summary>
		static readonly string[] _keyElements = new[] { "Name" };

		public InfoField()
			: this(0, 0) {}

		public InfoField(int capacity, int childrenCapacity)
			: base(capacity, childrenCapacity)
		{
			SetKeyElements(_keyElements);
		}

		public InfoField(IDataContainerElement container)
			: base(container)
		{
			SetKeyElements(_keyElements);
		}

		[MetadataProperty]
		public string Name { 
			get {
				return GetValue<string>("Name");
			}
			set {
				this["Name"] = value;
				OnKeyChanged();
			}
		}

		public override void Validate() {
			Validate("Name");
		}

		public override SortedList<string, ValidationException> EvalValidate() {

			SortedList<string, ValidationException> results = base.EvalValidate();
			EvalValidate(results, "Name");

			return results;
		}

		public override void Validate(string propertyName) {
			base.Validate(propertyName);
			switch (propertyName) {
				case "Name":
					ValidationHelper.ValidateName(propertyName, Name, true);
					break;
			}
		}

		public override string ToString() {
			return string.Format("InfoField: Name={0}", Name);
		}
	}

	[System.Serializable()]
	public class InfoFields : DataContainerSet<InfoField>
	{
		public InfoFields() : base() {}

		public InfoFields(IDataContainerElement element)
			: base(element) {}

		public InfoFields(string commaSeparatedList)
			: this()
		{
			CreateFromList(commaSeparatedList);
		}

		public void CreateFromList(string commaSeparatedList) {

			// Clearing first means each call replaces earlier content, and null or empty input
			// leaves the set empty.
			Clear();

			if (string.IsNullOrEmpty(commaSeparatedList)) {
				return;
			}

			List<string> fields = new List<string>();
			StringBuilder current = new StringBuilder();
			// Brackets and parentheses are tracked by depth counters, so nested pairs stay open
			// until the outermost one closes. Quote state follows the parity of quotes seen, so a
			// doubled quote flips it twice. Delimiter characters stay in the field text.
			bool inBracket = false, inParenthesis = false, inQuotes = false;
			int bracketCounter = 0, parenthesisCounter = 0;
			int quotesCounter = 0;
			foreach (char chr in commaSeparatedList) {
				if (chr == '[') {
					inBracket = true;
					bracketCounter++;
				}
				if (chr == '(') {
					inParenthesis = true;
					parenthesisCounter++;
				}
				if (chr == '"') {
					quotesCounter++;
					inQuotes = (quotesCounter % 2 != 0);
				}
				if (chr == ']') {
					bracketCounter--;
					if (bracketCounter == 0)
						inBracket = false;
				}
				if (chr == ')') {
					parenthesisCounter--;
					if (parenthesisCounter == 0)
						inParenthesis = false;
				}
				// Example: a, f(b,c), [d,e] desc splits into a, f(b,c) and [d,e] desc.
				if (chr == ',' && !inBracket && !inParenthesis && !inQuotes) {
					fields.Add(current.ToString().Trim());
					current = new StringBuilder();
				}
				else {
					current.Append(chr);
				}
			}

			// The last piece is added when it is non-empty before trimming, or when no comma split
			// occurred. So "a,b," gives a and b, but "a, " with a trailing space gives a and an
			// empty name.
			if (fields.Count == 0 || !string.IsNullOrEmpty(current.ToString())) {
				fields.Add(current.ToString().Trim());
			}

			foreach (string fieldName in fields) {
				var info = new InfoField();
				string fieldN = fieldName;
				// Matching is case-insensitive and needs a space before the word. For Price Desc
				// the length is 10, so the DESC index is 10-4-1=5 and Remove(5,5) leaves Price.
				int index = fieldName.ToLowerInvariant().EndsWith(' ' + "ASC".ToLowerInvariant(), System.StringComparison.Ordinal) ? fieldName.Length - "ASC".Length - 1 : -1;
				if (index > -1) fieldN = fieldN.Remove(index, "ASC".Length + 1);
				// Positions are searched in the unmodified entry; only a trailing " asc" or " desc"
				// is removed, so at most one of the two removals applies.
				index = fieldName.ToLowerInvariant().EndsWith(' ' + "DESC".ToLowerInvariant(), System.StringComparison.Ordinal) ? fieldName.Length - "DESC".Length - 1 : -1;
				if (index > -1) fieldN = fieldN.Remove(index, "DESC".Length + 1);
				// The final Trim removes extra spaces left in front of a removed suffix.
				info.Name = fieldN.Trim();
				Add(info);
			}
		}

		public override string ToString() {
			StringBuilder builder = new StringBuilder();
			foreach (var field in this) {
				if (builder.Length != 0)
					builder.Append(',');
				builder.Append(field.Name);
			}

			return builder.ToString();
		}
	}
}
