/*
 * Models a selection field of a data part as metadata. Besides the inherited field settings, it
 * stores a page name, an auto-refresh flag, from/to range flags, default values for the range end
 * and for multi-select, and whether the user may store values. Validate and EvalValidate go
 * through the same six property names: the first checks each property in turn, and the second
 * gathers results into a sorted list keyed by name. SelectionPartFields is the typed set of such
 * fields.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	[MetadataType]
	[Serializable]
	public class SelectionPartField : DataPartField
	{
		/// <summary>
		/// Extra value slots are reserved on top of the caller's capacity; for example, a capacity
		/// of 5 becomes 8 in the base constructor.
		/// </summary>
		private const int DefaultValuesCount = 3;

		public SelectionPartField()
			: this(0, 0)
		{
		}

		/// <summary>
		/// Only the capacity constructors call Initialize, so AllowUserStoreValue starts as true
		/// for new fields but not for fields wrapped from an existing element.
		/// </summary>
		public SelectionPartField(int capacity, int childrenCapacity)
			: base(capacity + DefaultValuesCount, childrenCapacity)
		{
			Initialize();
		}

		public SelectionPartField(IDataContainerElement container)
			: base(container)
		{
		}

		void Initialize()
		{
			Fill("AllowUserStoreValue", true);
		}

		[MetadataProperty]
		public string PageName
		{
			get { return GetValue<string>("PageName"); }
			set { this["PageName"] = value; }
		}

		[MetadataProperty]
		public bool DoAutoRefresh
		{
			get { return GetValue<bool>("DoAutoRefresh"); }
			set { this["DoAutoRefresh"] = value; }
		}

		[MetadataProperty]
		public bool IsFromTo
		{
			get { return GetValue<bool>("IsFromTo"); }
			set { this["IsFromTo"] = value; }
		}

		[MetadataProperty]
		public bool AllowMultiselectForFromTo
		{
			get { return GetValue<bool>("AllowMultiselectForFromTo"); }
			set { this["AllowMultiselectForFromTo"] = value; }
		}


		public string DefaultValueTo
		{
			get { return GetValue<string>("DefaultValueTo"); }
			set { this["DefaultValueTo"] = value; }
		}

		public string DefaultValueMultiSelect
		{
			get { return GetValue<string>("DefaultValueMultiSelect"); }
			set { this["DefaultValueMultiSelect"] = value; }
		}

		public bool AllowUserStoreValue
		{
			get { return GetValue<bool>("AllowUserStoreValue"); }
			set { this["AllowUserStoreValue"] = value; }
		}

		/// <summary>
		/// Keep this list in step with EvalValidate below, which checks the same six names.
		/// </summary>
		public override void Validate()
		{
			Validate("Name");
			Validate("Type");
			Validate("Position");
			Validate("Visibility");
			Validate("PageName");
			Validate("AfterChange");
		}

		public override void Validate(string propertyName)
		{
			base.Validate(propertyName);

			// Only PageName gets an extra check here, AfterChange matches a case that does
			// nothing, and every other name relies on the base check alone.
			switch(propertyName)
			{
				case "PageName":
					ValidationHelper.ValidateName(propertyName, PageName, true);
					break;

				case "AfterChange":
					break;
			}			
		}

		/// <summary>
		/// Starts from the base class's results and adds entries for the same names that Validate
		/// checks.
		/// </summary>
		public override SortedList<string, ValidationException> EvalValidate()
		{
			SortedList<string, ValidationException> validations = base.EvalValidate();
			EvalValidate(validations, "Name");
			EvalValidate(validations, "Type");
			EvalValidate(validations, "Position");
			EvalValidate(validations, "Visibility");
			EvalValidate(validations, "PageName");
			EvalValidate(validations, "AfterChange");

			return validations;
		}

		public override string ToString()
		{
			// Gives a readable label; for example, a field named City shows as
			// "SelectionPartField: Name=City".
			return string.Format("SelectionPartField: Name={0}", Name);
		}
	}

	[Serializable]
	public class SelectionPartFields : DataContainerSet<SelectionPartField>
	{
		public SelectionPartFields()
		{
		}

		public SelectionPartFields(IDataContainerElement element)
			: base(element)
		{
		}

		public override string ToString()
		{
			return string.Format("SelectionPartFields: Count={0}", Count);
		}
	}
}
