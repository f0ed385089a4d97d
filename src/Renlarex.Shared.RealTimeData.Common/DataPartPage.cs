namespace Renlarex.Shared.RealTimeData.Common
{
	using Renlarex.Core.Data;
	using Renlarex.Shared.ServiceModel;
	using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
	using Renlarex.Shared.RealTimeData.Common.Exceptions;

	using System;
	using System.Collections.Generic;

	/// <summary>
	/// A class for holding the base information of an edit part page.
	/// </summary>
	[Serializable]
	[MetadataType]
	public class DataPartPage : MetadataElement
	{
		/// <summary>
		/// One extra value slot is reserved beyond the requested capacity for the DoAppendTo
		/// default filled in Initialize.
		/// </summary>
		private const int DefaultValuesCount = 1;
		#region Constructors

		/// <summary>
		/// Creates a new instance of the <see cref="DataPartPage"/> type.
		/// </summary>
		public DataPartPage() : this(0, 0) { }

		/// <summary>
		/// Creates a new instance of the <see cref="DataPartPage"/> type.
		/// </summary>
		/// <param name="capacity">The initial data holder size.</param>
		/// <param name="childrenCapacity">The initial child elements holder size.</param>
		public DataPartPage(int capacity, int childrenCapacity) : base(capacity + DefaultValuesCount, childrenCapacity) // Plus 1 for append extension element 
		{
			// Only the capacity constructors fill the DoAppendTo default; the container
			// constructor keeps the copied values as they are.
			Initialize();
		}
		
		/// <summary>
		/// Creates a new instance of the <see cref="DataPartPage"/> type.
		/// </summary>
		/// <param name="container">Another container instance that contains the initialization data.</param>
		public DataPartPage(IDataContainerElement container) : base(container)
		{
			// Key elements are set here as well, so a page built from another container is still
			// keyed by Name.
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
        /// Name is the only key; renaming goes through OnKeyChanged so the owning set stays
        /// consistent.
        /// </summary>
        private static readonly string[] _keyElements = new string[] { "Name" };


		/// <summary>
		/// Gets or sets the name of the edit page.
		/// </summary>
		[MetadataProperty(IsIndex = true)]
		public string Name
		{
			get { return GetValue<string>("Name"); }
			set
			{
				this["Name"] = value;
				// Raised after the value is stored so the owning set sees the new key.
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
		/// Gets or sets the ordinal number of this edit part page inside the edit part and aggregation fields.
		/// </summary>
		[MetadataProperty]
		public int Position
		{
			get { return GetValue<int>("Position"); }
			set { this["Position"] = value; }
		}

		/// <summary>
		/// Gets or sets the layout of elements within this part page.
		/// </summary>
		public PartLayout Layout
		{
			get
			{
				// The factory supplies a new PartLayout when no Layout child is stored, so the
				// getter gives a layout even for a page with none set.
				return GetChild<PartLayout>("Layout",
					() => {
						return new PartLayout();
					}
				);
			}
			// Layout is stored as a child element, not as a value, so it has no MetadataProperty
			// attribute and does not take part in Validate.
			set { SetChild(value, "Layout"); }
		}

		/// <summary>
		/// Gets or sets if this page is for user defined fields editing (UDFs)
		/// </summary>
		[MetadataProperty]
		public bool IsUserDefinedFieldsPage
		{
			get { return GetValue<bool>("IsUserDefinedFieldsPage"); }
			set { this["IsUserDefinedFieldsPage"] = value; }
		}

		#region MetadataElement Members

		/// <summary>
		/// Checks the validity of the object's state and the values in its properties.
		/// </summary>
		public override void Validate()
		{
			// Know not to validate isolation of values
			Validate("Name");
			Validate("Title");
			Validate("Position");
		}

		/// <summary>
		/// Gets an expanded information about any validation errors found.
		/// </summary>
		/// <returns>The list of validation exceptions that where encountered.</returns>
		public override SortedList<string, ValidationException> EvalValidate()
		{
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
			// An appending page checks only Name and Position, since its other values come from
			// the inherited server page.
			if (DoAppendTo && !GetPropertiesForAppending().Contains(propertyName))
				return;

			base.Validate(propertyName);

			switch (propertyName)
			{
				case "Name":
					ValidationHelper.ValidateName("Name", this.Name, true);
					break;

				case "Title":
					ValidationHelper.NullValidation("Title", this.Title);
					// A page title must be present and at most 70 characters, the same rule as for
					// field groups.
					ValidationHelper.StringLengthValidation("Title", this.Title, MetadataConstants.MaxTitleLength);
					break;

				case "Position":
					// Zero is a valid first position; only negative numbers fail.
					ValidationHelper.ValidateNegativeValue("Position", this.Position);
					break;

				default: break;
			}
		}

		/// <summary>
		/// Gets a collection of names of properties that their values can be appended to the parent element.
		/// <para>If the collection returned is empty, the <see cref="DataPartPage"/> class will decide to do a "full".</para>
		/// </summary>
		/// <returns>The collection of names.</returns>
		public override List<string> GetPropertiesForAppending()
		{
			var list = base.GetPropertiesForAppending();
			// Name lets the appended page be matched to its server page; Position lets it be
			// reordered.
			list.Add("Name");
			list.Add("Position");
			return list;
		}

		#endregion

		/// <summary>
		/// Gets the <see cref="DataPartPage"/> information.
		/// </summary>
		/// <returns>A <see cref="string"/> with the <see cref="DataPartPage"/> info.</returns>
		public override string ToString()
		{
			// The text shows an older type name, "DataEditPartPage".
			return string.Format("DataEditPartPage: Name={0}", this.Name);
		}
	}

	/// <summary>
	/// A sub-class for holding a set of data edit part pages.
	/// </summary>
	[Serializable]
	public class DataPartPages : DataContainerSet<DataPartPage>
	{
		/// <summary>
		/// Creates a new instance of the <see cref="DataPartPages"/> type.
		/// </summary>
		public DataPartPages() { }
		/// <summary>
		/// Creates a new instance of the <see cref="DataPartPages"/> type.
		/// </summary>
		/// <param name="element">Another container instance that contains the initialization data.</param>
		public DataPartPages(IDataContainerElement element) : base(element) { }

		/// <summary>
		/// Gets the <see cref="DataPartPages"/> information.
		/// </summary>
		/// <returns>A <see cref="string"/> with the <see cref="DataPartPages"/> info.</returns>
		public override string ToString()
		{
			return string.Format("DataPartPages: Count={0}", this.Count);
		}
	}
}
