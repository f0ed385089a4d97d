/*
 * Models one named integer constant of a package as a keyed metadata element whose identity is the
 * triple Name, PartnerId and PackageId. Values live in the base container's named slots. The typed
 * properties read and write those slots by string key, and validation combines the base class
 * checks with the Name rules.
 */
using System;
using System.Collections.Generic;

using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>
	/// A constant value like an image to show on a screen.
	/// <para>Key: Name (PartnerId/PackageId)</para>
	/// </summary>
	[Serializable, MetadataType]
	public class ApplicationConstant : PackageBase
	{
		public ApplicationConstant()
			: this(0, 0)
		{
		}

		public ApplicationConstant(Int32 capacity, Int32 childrenCapacity)
			: base(capacity, childrenCapacity)
		{
			SetKeyElements(_keyElements);
		}

		public ApplicationConstant(IDataContainerElement container)
			: base(container)
		{
			SetKeyElements(_keyElements);
		}

		/// <summary>
		/// Key parts in order. Both constructors that build the container register them, so
		/// changing Name must raise OnKeyChanged, while Value, which is not in the key, does not.
		/// </summary>
		private static readonly string[] _keyElements = new[] {"Name", "PartnerId", "PackageId"};

		[MetadataProperty(IsIndex = true)]
		public string Name
		{
			get { return GetValue<string>("Name"); }
			set { this["Name"] = value; OnKeyChanged(); }
		}

		[MetadataProperty]
		public Int32 Value
		{
			get { return GetValue<Int32>("Value"); }
			set { this["Value"] = value; }
		}

		public override void Validate()
		{
			Validate("PartnerId");
			Validate("PackageId");
			Validate("Name");
		}

		public override SortedList<string, Exceptions.ValidationException> EvalValidate()
		{
			SortedList<string, Exceptions.ValidationException> errors = base.EvalValidate();

			EvalValidate(errors, "Name");

			return errors;
		}

		public override void Validate(string propertyName)
		{
			base.Validate(propertyName);

			// Only Name has local rules here: not null, length up to
			// MetadataConstants.MaxNameLength, and allowed characters. Any other property name
			// gets only what base.Validate does.
			switch (propertyName)
			{
				case "Name":
					ValidationHelper.NullValidation("Name", Name);
					ValidationHelper.StringLengthValidation("Name", Name, MetadataConstants.MaxNameLength);
					ValidationHelper.ValidateNameChars("Name", Name);
					break;
			}
		}

		public override String ToString()
		{
			return String.Format("Constant: Name={0}, Value={1}, KeyValue={2}", Name, Value, KeyValue);
		}
	}
}
