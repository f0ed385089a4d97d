/*
 * Describes one field or column of a chart diagram, storing every setting as a named value in the
 * FieldElement container and exposing typed properties over those slots. A newly built field gets
 * fourteen defaults from Initialize, while a field wrapped around an existing container keeps that
 * container's values. Validation runs per property name: Validate() throws on the first failing
 * property, and EvalValidate gathers the results into a sorted list. Several rules depend on other
 * properties such as Type, Visibility and the license application strings.
 */
using System;
using System.Collections.Generic;

using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>
	/// A field or a column in a chart diagram.
	/// </summary>
	[Serializable, MetadataType]
	public class ChartPartField : FieldElement, ILicensedElement
	{
		/// <summary>
		/// Matches the number of Fill calls in Initialize and is added to the requested capacity,
		/// so adding a default there means raising this count.
		/// </summary>
		private const int DefaultValuesCount = 14;

		public ChartPartField()
			: this(0, 0)
		{
		}

		public ChartPartField(Int32 capacity, Int32 childrenCapacity)
			: base(capacity + DefaultValuesCount, childrenCapacity)
		{
			Initialize();
		}

		/// <summary>
		/// Wraps an existing container and does not call Initialize, so the values already stored
		/// are kept as they are.
		/// </summary>
		public ChartPartField(IDataContainerElement container)
			: base(container)
		{
		}

		private void Initialize()
		{
			// A new field starts as a Category with ValueNumber 0, but the ValueNumber rule needs
			// 1 to 8 for Category, so this default fails validation until a number is set.
			Fill("Type", Enumerations.ChartFieldType.Category);
			Fill("ValueNumber", (Int16) 0);
			Fill("Width", 150);
			Fill("Visibility", Enumerations.Visibility.Visible);
			Fill("Position", 0);
			Fill("IsFavorite", false);
			Fill("Alignment", Enumerations.Alignment.Left);
			Fill("Functionality", Enumerations.Functionality.None);
			Fill("UseForTrafficLight", false);
			Fill("TrafficLightValuation", Enumerations.TrafficLightValuation.BigRed);
			Fill("IsTrafficLightLimitGreenInclusive", true);
			Fill("IsTrafficLightLimitYellowInclusive", true);
			Fill("LicenseOptionFlags", 0);
			Fill("SageLicenseOptionFlags", 0);
		}

		[MetadataProperty]
		public Enumerations.ChartFieldType Type
		{
			get { return GetValue<Enumerations.ChartFieldType>("Type"); }
			set { this["Type"] = value; }
		}

		[MetadataProperty]
		public Int16 ValueNumber
		{
			get { return GetValue<Int16>("ValueNumber"); }
			set { this["ValueNumber"] = value; }
		}

		[MetadataProperty]
		public Boolean UseForTrafficLight
		{
			get { return GetValue<Boolean>("UseForTrafficLight"); }
			set { this["UseForTrafficLight"] = value; }
		}

		[MetadataProperty]
		public Enumerations.Functionality Functionality
		{
			get { return GetValue<Enumerations.Functionality>("Functionality"); }
			set { this["Functionality"] = value; }
		}

		public OrderFields Order
		{
			// Supplies a factory for an empty OrderFields to GetChild; OrderDesc below works the
			// same way under its own child name.
			get { return GetChild("Order", () => new OrderFields()); }
			set { SetChild(value, "Order"); }
		}

		public OrderFields OrderDesc
		{
			get { return GetChild("OrderDesc", () => new OrderFields()); }
			set { SetChild(value, "OrderDesc"); }
		}

		[MetadataProperty]
		public ComparableEnum<Enumerations.Country> Country
		{
			// Always reads as Enumerations.Country.All, and the setter discards its value, so
			// nothing is stored under a Country slot.
			get { return (ComparableEnum<Enumerations.Country>) Enumerations.Country.All; }
			set { }
		}

		[MetadataProperty]
		public string LicenseApplication
		{
			get { return GetValue<string>("LicenseApplication"); }
			set { this["LicenseApplication"] = value; }
		}

		[MetadataProperty]
		public Int32 LicenseOptionFlags
		{
			get { return GetValue<Int32>("LicenseOptionFlags"); }
			set { this["LicenseOptionFlags"] = value; }
		}

		[MetadataProperty]
		public string SageLicenseApplication
		{
			get { return GetValue<string>("SageLicenseApplication"); }
			set { this["SageLicenseApplication"] = value; }
		}

		[MetadataProperty]
		public Int32 SageLicenseOptionFlags
		{
			get { return GetValue<Int32>("SageLicenseOptionFlags"); }
			set { this["SageLicenseOptionFlags"] = value; }
		}

		public override void Validate()
		{
			// Type is checked before ValueNumber, so an Undefined type throws here before the
			// ValueNumber rule (which skips Undefined) is reached. Keep this list and the one in
			// EvalValidate in step.
			Validate("Name");
			Validate("Type");
			Validate("ValueNumber");
			Validate("Width");
			Validate("Position");
			Validate("TrafficLightValuation");
			Validate("LicenseApplication");
			Validate("LicenseOptionFlags");
			Validate("SageLicenseApplication");
			Validate("SageLicenseOptionFlags");
		}

		public override SortedList<string, ValidationException> EvalValidate()
		{
			SortedList<string, ValidationException> errors = base.EvalValidate();

			EvalValidate(errors, "Name");
			EvalValidate(errors, "Type");
			EvalValidate(errors, "ValueNumber");
			EvalValidate(errors, "Width");
			EvalValidate(errors, "Position");
			EvalValidate(errors, "TrafficLightValuation");
			EvalValidate(errors, "LicenseApplication");
			EvalValidate(errors, "LicenseOptionFlags");
			EvalValidate(errors, "SageLicenseApplication");
			EvalValidate(errors, "SageLicenseOptionFlags");

			return errors;
		}

		public override void Validate(string propertyName)
		{
			base.Validate(propertyName);

			switch (propertyName)
			{
				case "Type":
					if (Type == Enumerations.ChartFieldType.Undefined)
					{
						throw new ValidationNullException("Type");
					}
					break;
				case "ValueNumber":
					// The allowed ValueNumber depends on Type: 1 to 8 for Category, Value,
					// BubbleSize and TitleColumn, exactly 0 for Other, and exactly 1 for
					// TitleCategoryAxis, while any Type not listed gets no check. Example: Type
					// Other with ValueNumber 3 throws, and Type Value with 3 passes.
					switch (Type)
					{
						case Enumerations.ChartFieldType.Undefined:
							break;
						case Enumerations.ChartFieldType.Category:
						case Enumerations.ChartFieldType.Value:
						case Enumerations.ChartFieldType.BubbleSize:
						case Enumerations.ChartFieldType.TitleColumn:
							ValidationHelper.ValidateRange("ValueNumber", ValueNumber, 1, 8);
							break;
						case Enumerations.ChartFieldType.Other:
							if (ValueNumber != 0)
							{
								throw new ValidationException("ValueNumber", ValueNumber,
															  String.Format(
																  Properties.Resources.Error_ValueHasToBeZero,
																  propertyName));
							}
							break;
						case Enumerations.ChartFieldType.TitleCategoryAxis:
							if (ValueNumber != 1)
							{
								throw new ValidationException("ValueNumber", ValueNumber,
															  String.Format(
																  Properties.Resources.Error_ValueHasToBeOne,
																  propertyName));
							}
							break;
					}
					break;
				case "Width":
					// A Forbidden field has no width limits; every other visibility needs Width
					// between MetadataConstants.MinFieldWidth and MaxFieldWidth.
					if (Visibility != Enumerations.Visibility.Forbidden)
					{
						ValidationHelper.ValidateRange("Width", Width, MetadataConstants.MinFieldWidth, MetadataConstants.MaxFieldWidth);
					}
					break;
				case "Position":
					// Only a Visible field needs a position above zero, so the default Position 0
					// passes whenever Visibility is anything else.
					if (Visibility == Enumerations.Visibility.Visible)
					{
						ValidationHelper.ValidateGreaterThanZeroValue("Position", Position);
					}
					break;
				case "TrafficLightValuation":
					// A valuation is only required once the field is used for the traffic light.
					if (UseForTrafficLight && TrafficLightValuation == Enumerations.TrafficLightValuation.Undefined)
					{
						throw new ValidationNullException("TrafficLightValuation");
					}
					break;
				case "LicenseApplication":
					// A null or empty application is allowed; a non-empty one is limited to 20
					// characters.
					if (!String.IsNullOrEmpty(LicenseApplication))
					{
						ValidationHelper.StringLengthValidation("LicenseApplication", LicenseApplication, 20);
					}
					break;
				case "LicenseOptionFlags":
					// Flags default to 0, so setting LicenseApplication to a non-empty string also
					// requires non-zero LicenseOptionFlags. The SageLicenseApplication and
					// SageLicenseOptionFlags pair below follows the same rule.
					if (!String.IsNullOrEmpty(LicenseApplication) && LicenseOptionFlags == 0)
					{
						throw new ValidationException("LicenseOptionFlags", LicenseOptionFlags,
													  String.Format("{0} can't be 0.", "LicenseOptionFlags"));
					}
					break;
				case "SageLicenseApplication":
					if (!String.IsNullOrEmpty(SageLicenseApplication))
					{
						ValidationHelper.StringLengthValidation("SageLicenseApplication", SageLicenseApplication, 20);
					}
					break;
				case "SageLicenseOptionFlags":
					if (!String.IsNullOrEmpty(SageLicenseApplication) && SageLicenseOptionFlags == 0)
					{
						throw new ValidationException("SageLicenseOptionFlags", SageLicenseOptionFlags,
													  String.Format("{0} can't be 0.", "SageLicenseOptionFlags"));
					}
					break;
			}
		}

		public override String ToString()
		{
			return String.Format("ChartPartField: Name={0}, Type={1}, ValueNumber={2}", Name, Type, ValueNumber);
		}
	}
}
