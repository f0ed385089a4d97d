using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;

// ReSharper disable once CheckNamespace
namespace Renlarex.Shared.RealTimeData.Common
{
	[MetadataType]
	public class Locator : MetadataElement
	{
		public Locator()
			: this(0, 0) { }

		public Locator(int capacity, int childrenCapacity)
			: base(capacity, childrenCapacity) { }

		public Locator(IDataContainerElement container)
			: base(container) { }

		/// <summary>
		/// Each assignment goes through the property setters, so the key-changed notification fires
		/// for the shortcuts and the query.
		/// </summary>
		public Locator(string shortcut1, string shortcut2, string sqlQuery, Enumerations.DataTypeSimple dataType) { 
			Shortcut1 = shortcut1;
			Shortcut2 = shortcut2;
			SqlQuery = sqlQuery;
			DataType = dataType;
		}

		/// <summary>
		/// Both shortcuts and the query raise the key-changed notification when set, while DataType
		/// does not.
		/// </summary>
		[MetadataProperty(DefaultValue = null)]
		public string Shortcut1 {
			get {
				return GetValue<string>("Shortcut1");
			}
			set {
				this["Shortcut1"] = value;
				OnKeyChanged();
			}
		}

		[MetadataProperty(DefaultValue = null)]
		public string Shortcut2 {
			get {
				return GetValue<string>("Shortcut2");
			}
			set {
				this["Shortcut2"] = value;
				OnKeyChanged();
			}
		}

		[MetadataProperty(DefaultValue = null)]
		public string SqlQuery {
			get {
				return GetValue<string>("SqlQuery");
			}
			set {
				this["SqlQuery"] = value;
				OnKeyChanged();
			}
		}

		[MetadataProperty(DefaultValue = Enumerations.DataTypeSimple.String)]
		public Enumerations.DataTypeSimple DataType {
			get {
				return GetValue<Enumerations.DataTypeSimple>("DataType");
			}
			set {
				this["DataType"] = value;
			}
		}

		/// <summary>
		/// Wird nur von der McSqlConnectionClass verwendet. Es wird in die SQL-Anweisung eingesetzt
		/// </summary>
		public string SecondTableJOINNAME { get; set; }

		/// <summary>
		/// Wird nur von der McSqlConnectionClass verwendet. Es wird in die SQL-Anweisung eingesetzt
		/// </summary>
		public string SecondTableJOINON { get; set; }

		/// <summary>
		/// Wird nur von der McSqlConnectionClass verwendet. Es wird angehängt.
		/// </summary>
		public string SecondTableAppendWHERE { get; set; }

		/// <summary>
		/// Wird nur von der McSqlConnectionClass verwendet. Es wird in die SQL-Anweisung direkt eingesetzt. Die Richtung ist jedoch nicht relevant
		/// </summary>
		public string SecondTableReplaceORDERBY { get; set; }

		/// <summary>
		/// Wird nur von der McSqlConnectionClass verwendet. Wenn leer, wird das Feld genommen, ansonsten der
		/// Transaktionswert (text=1, numeric=2, datetime=3, decimal=4) anhängen
		/// </summary>
		public string SecondTableLocatorFieldname { get; set; }

		/// <summary>
		/// Wird nur von der McSqlConnectionClass verwendet. Es wird in die SQL-Anweisung direkt eingesetzt 
		/// </summary>
		public string SecondTableReplaceSELECT { get; set; }


		/// <summary>
		/// Key kann auch leer sein!
		/// </summary>
		public bool IsValidShortcut(string shortcut) {
			// An empty or null shortcut never matches, even when Shortcut2 is empty.
			if (string.IsNullOrEmpty(shortcut)) {
				return false;
			}
			// Comparison ignores case; Shortcut1 is read without a null check, so it must be set
			// before this is called.
			if (Shortcut1.ToLower() == shortcut.ToLower()) {
				return true;
			}
			// Shortcut2 is optional and only compared when it has a value.
			if (!string.IsNullOrEmpty(Shortcut2) && Shortcut2.ToLower() == shortcut.ToLower()) {
				return true;
			}
			return false;
		}

		public override void Validate() {
			Validate("Shortcut1");
			Validate("Shortcut2");
			Validate("SqlQuery");
			Validate("DataType");
			Validate("SecondTableAppendWHERE");
		}

		public override SortedList<string, ValidationException> EvalValidate() {

			SortedList<string, ValidationException> results = base.EvalValidate();
			EvalValidate(results, "Shortcut1");
			EvalValidate(results, "Shortcut2");
			EvalValidate(results, "SqlQuery");
			EvalValidate(results, "DataType");
			EvalValidate(results, "SecondTableAppendWHERE");

			return results;
		}

		/// <summary>
		/// Shortcut1 is required and limited by a length of 2, Shortcut2 by a length of 1, and the
		/// query must be present.
		/// </summary>
		public override void Validate(string propertyName) {
			base.Validate(propertyName);
			switch (propertyName) {
				case "Shortcut1":
					ValidationHelper.NullValidation(propertyName, Shortcut1);
					ValidationHelper.StringLengthValidation(propertyName, Shortcut1, 2);
					break;
				case "Shortcut2":
					ValidationHelper.StringLengthValidation(propertyName, Shortcut2, 1);
					break;
				case "SqlQuery":
					ValidationHelper.NullValidation(propertyName, SqlQuery);
					break;
				case "DataType":
					// Undefined counts as a missing data type and is reported as a null value.
					if (DataType == Enumerations.DataTypeSimple.Undefined)
						throw new ValidationNullException(propertyName);
					break;
				case "SecondTableAppendWHERE":
					// A non-empty appended WHERE text must contain the "{0}" placeholder for the
					// value to be inserted.
					if (!string.IsNullOrEmpty(SecondTableAppendWHERE) && SecondTableAppendWHERE.IndexOf("{0}") == -1)
						throw new ValidationException(propertyName, SecondTableAppendWHERE, Resources.WhereClauseMustContainPlaceholder);
					break;
			}
		}
	}

	[System.Serializable()]
	public class Locators : DataContainerSet<Locator>
	{
		public Locators() : base() { }
		public Locators(IDataContainerElement element)
			: base(element) { }

		public override string ToString()
		{
			return string.Format("Lokatoren: Count={0}", Count);
		}
	}
}
