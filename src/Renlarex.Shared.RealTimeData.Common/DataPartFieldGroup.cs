namespace Renlarex.Shared.RealTimeData.Common
{
	using Renlarex.Core.Data;
	using Renlarex.Shared.ServiceModel;
	using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
	using Renlarex.Shared.RealTimeData.Common.Exceptions;

	using System;
	using System.Collections.Generic;

	/// <summary>
	/// A class for holding the base information of a field group of an edit part.
	/// </summary>
	[Serializable]
	[MetadataType]
	public class DataPartFieldGroup : MetadataElement
	{
		/// <summary>
		/// One extra value slot is reserved on top of the requested capacity, holding the
		/// DoAppendTo default filled in Initialize; a caller asking for 4 gets room for 5.
		/// </summary>
		private const int DefaultValuesCount = 1;
		#region Constructors

		/// <summary>
		/// Creates a new instance of the <see cref="DataPartFieldGroup"/> type.
		/// </summary>
		public DataPartFieldGroup() : this(0, 0) { }

		/// <summary>
		/// Creates a new instance of the <see cref="DataPartFieldGroup"/> type.
		/// </summary>
		/// <param name="capacity">The initial data holder size.</param>
		/// <param name="childrenCapacity">The initial child elements holder size.</param>
		public DataPartFieldGroup(int capacity, int childrenCapacity) : base(capacity + DefaultValuesCount, childrenCapacity) // Plus 1 for append extension element 
		{
			// Only the capacity constructors run Initialize, so the DoAppendTo default is filled
			// only here; the container constructor takes its values from the source container.
			Initialize();
		}
		
		/// <summary>
		/// Creates a new instance of the <see cref="DataPartFieldGroup"/> type.
		/// </summary>
		/// <param name="container">Another container instance that contains the initialization data.</param>
		public DataPartFieldGroup(IDataContainerElement container) : base(container)
		{
			// Key elements must be set on every construction path, or Name would not act as the
			// key for elements copied from another container.
			SetKeyElements(_keyElements);
		}

		#endregion

		private void Initialize()
		{
			SetKeyElements(_keyElements);

			// Default initialization
			Fill("DoAppendTo", false);
		}
        /// <summary>
        /// Name is the single key element; OnKeyChanged in the Name setter depends on this list so
        /// the owning set can find the group by name.
        /// </summary>
        private static readonly string[] _keyElements = new string[] { "Name" };


		/// <summary>
		/// Gets or sets the name of the field group.
		/// </summary>
		[MetadataProperty(IsIndex = true)]
		public string Name
		{
			get { return GetValue<string>("Name"); }
			set
			{
				this["Name"] = value;
				// Raised after the value is stored so anything keyed on Name sees the new name,
				// not the old one.
				OnKeyChanged();
			}
		}

		/// <summary>
		/// Gets or sets if this instance information will append to the parent server metadata information.
		/// Applies only to client side.
		/// </summary>
		[MetadataProperty]
		public bool DoAppendTo
		{
			get { return GetValue<bool>("DoAppendTo"); }
			set { this["DoAppendTo"] = value; }
		}

		/// <summary>
		/// Gets or sets the title of this instance.
		/// </summary>
		[MetadataProperty(IsLocalizable = true)]
		public string Title
		{
			get { return GetValue<string>("Title"); }
			set { this["Title"] = value; }
		}

		/// <summary>
		/// Gets or sets the name of the edit part page to hold this field group.
		/// </summary>
		[MetadataProperty]
		public string PageName
		{
			get { return GetValue<string>("PageName"); }
			set { this["PageName"] = value; }
		}

		/// <summary>
		/// Gets or sets the ordinal number of this field group inside the edit part page and aggregation fields.
		/// </summary>
		[MetadataProperty]
		public int Position
		{
			get { return GetValue<int>("Position"); }
			set { this["Position"] = value; }
		}

		/// <summary>
		/// Gets or sets the grids tree level.
		/// </summary>
		[MetadataProperty]
		public int Level
		{
			get { return GetValue<int>("Level"); }
			set { this["Level"] = value; }
		}

		/// <summary>
		/// Gets or sets what the grids tree level is based on.
		/// </summary>
		[MetadataProperty]
		public string LevelBasedOn
		{
			get { return GetValue<string>("LevelBasedOn"); }
			set { this["LevelBasedOn"] = value; }
		}

		/// <summary>
		/// Gets or sets if border should be visible around this field group.
		/// </summary>
		[MetadataProperty]
		public bool ShowBorder
		{
			get { return GetValue<bool>("ShowBorder"); }
			set { this["ShowBorder"] = value; }
		}

		/// <summary>
		/// Gets or sets if this field group should start a new fields row.
		/// </summary>
		[MetadataProperty]
		public bool StartNewRow
		{
			get { return GetValue<bool>("StartNewRow"); }
			set { this["StartNewRow"] = value; }
		}

		/// <summary>
		/// Gets or sets if this field group is for user defined fields editing (UDFs)
		/// </summary>
		[MetadataProperty]
		public bool IsUserDefinedFieldsGroup
		{
			get { return GetValue<bool>("IsUserDefinedFieldsGroup"); }
			set { this["IsUserDefinedFieldsGroup"] = value; }
		}

		#region MetadataElement Members

		/// <summary>
		/// Checks the validity of the object's state and the values in its properties.
		/// </summary>
		public override void Validate()
		{
			// Know not to validate isolation of values
			Validate("Name");
			// Only Name, Title and Position are checked here; PageName has a rule in
			// Validate(string) but is reached only when it is asked for by name.
			Validate("Title");
			Validate("Position");
		}

		/// <summary>
		/// Gets an expanded information about any validation errors found.
		/// </summary>
		/// <returns>The list of validation exceptions that where encountered.</returns>
		public override SortedList<string, ValidationException> EvalValidate()
		{
			// Base errors are gathered first and the per-property results are added to the same
			// sorted list, so one call reports every failing property.
			SortedList<string, ValidationException> exceptions = base.EvalValidate();

			// Know not to validate isolation of values
			EvalValidate(exceptions, "Name");
			EvalValidate(exceptions, "Title");
			EvalValidate(exceptions, "Position");

			return exceptions;
		}

		/// <summary>
		/// Checks the validity of the value in a specified property.
		/// </summary>
		/// <param name="propertyName">The name of the property to check.</param>
		public override void Validate(string propertyName)
		{
			// With DoAppendTo set, the element only extends an inherited server definition, so
			// properties outside the append list are skipped: Title is not checked, while Name and
			// Position still are.
			if (DoAppendTo && !GetPropertiesForAppending().Contains(propertyName))
				return;

			base.Validate(propertyName);

			switch (propertyName)
			{
				case "Name":
					// The final true is passed unchanged to the shared name rule; Name is the key,
					// so it is always checked, even when appending.
					ValidationHelper.ValidateName("Name", this.Name, true);
					break;

				case "Title":
					ValidationHelper.NullValidation("Title", this.Title);
					// Title must be present and at most 70 characters; a 71-character title fails.
					ValidationHelper.StringLengthValidation("Title", this.Title, MetadataConstants.MaxTitleLength);
					break;

				case "PageName":
					ValidationHelper.NullValidation("PageName", this.PageName);
					// A page name is limited to 50 characters, fewer than the 70 allowed for a
					// title.
					ValidationHelper.StringLengthValidation("PageName", this.PageName, 50);
					break;

				case "Position":
					// Position is an ordinal, so zero is accepted and only negative values are
					// rejected.
					ValidationHelper.ValidateNegativeValue("Position", this.Position);
					break;

				default: break;
			}
		}

		/// <summary>
		/// Gets a collection of names of properties that their values can be appended to the parent element.
		/// <para>If the collection returned is empty, the <see cref="DataPartFieldGroup"/> class will decide to do a "full".</para>
		/// </summary>
		/// <returns>The collection of names.</returns>
		public override List<string> GetPropertiesForAppending()
		{
			var list = base.GetPropertiesForAppending();
			// Name and Position are added to what the base allows, so an appending group can be
			// matched to its server group by name and placed again.
			list.Add("Name");
			list.Add("Position");
			return list;
		}

		#endregion

		/// <summary>
		/// Gets the <see cref="DataPartFieldGroup"/> information.
		/// </summary>
		/// <returns>A <see cref="string"/> with the <see cref="DataPartFieldGroup"/> info.</returns>
		public override string ToString()
		{
			// The text shows an older type name, so search logs for "DataEditPartFieldGroup".
			return string.Format("DataEditPartFieldGroup: Name={0}", this.Name);
		}
	}

	/// <summary>
	/// A sub-class for holding a set of data edit part field groups.
	/// </summary>
	[Serializable]
	public class DataPartFieldGroups : DataContainerSet<DataPartFieldGroup>
	{
		/// <summary>
		/// Creates a new instance of the <see cref="DataPartFieldGroups"/> type.
		/// </summary>
		public DataPartFieldGroups() { }
		/// <summary>
		/// Creates a new instance of the <see cref="DataPartFieldGroups"/> type.
		/// </summary>
		/// <param name="element">Another container instance that contains the initialization data.</param>
		public DataPartFieldGroups(IDataContainerElement element) : base(element) { }

		/// <summary>
		/// Gets the <see cref="DataPartFieldGroups"/> information.
		/// </summary>
		/// <returns>A <see cref="string"/> with the <see cref="DataPartFieldGroups"/> info.</returns>
		public override string ToString()
		{
			return string.Format("DataPartFieldGroups: Count={0}", this.Count);
		}
	}
}
