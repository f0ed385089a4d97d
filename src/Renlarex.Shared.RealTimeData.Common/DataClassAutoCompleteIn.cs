/*
 * Input for an autocomplete lookup against a data class. It inherits PartnerId, PackageId, Name
 * and FullName from DataClassRequestBase and adds two input values, the old value, a current
 * number, an InputMask child, the field usage and a filter-values string. None of its properties
 * carry the MetadataProperty attribute, unlike the ApplicationRequest types.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable()]
	public class DataClassAutoCompleteIn : DataClassRequestBase
	{
		#region Construction
		public DataClassAutoCompleteIn() { }
		public DataClassAutoCompleteIn(IDataContainerElement container) : base(container) { }
		#endregion

		#region Properties

		public string InputValue1
		{
			get { return GetValue<string>("InputValue1"); }
			set { this["InputValue1"] = value; }
		}

		public string InputValue2
		{
			get { return GetValue<string>("InputValue2"); }
			set { this["InputValue2"] = value; }
		}

		public string OldValue
		{
			get { return GetValue<string>("OldValue"); }
			set { this["OldValue"] = value; }
		}

		public int CurrentNumber
		{
			get { return GetValue<int>("CurrentNumber"); }
			set { this["CurrentNumber"] = value; }
		}

		public Renlarex.Shared.RealTimeData.Common.InputMask InputMask
		{
			// The lambda passed to GetChild supplies an empty InputMask when the "InputMask" child
			// is missing, so callers can fill it in place.
			get { return GetChild<InputMask>("InputMask", () => new InputMask()); }
			set { SetChild<InputMask>(value, "InputMask"); }
		}

        public Enumerations.FieldUsage Usage
        {
            // Stored as the FieldUsage enum and read back with the same enum type through
            // GetValue.
            get { return GetValue<Enumerations.FieldUsage>("Usage"); }
            set { this["Usage"] = value; }
        }

		public string DataClassFilterValues
		{
			get { return GetValue<string>("DataClassFilterValues"); }
			set { this["DataClassFilterValues"] = value; }
		}
		#endregion
	}
}
