/*
 * Describes a named template of a multi-data edit part, holding its field list, function-set
 * activations and template selector data, with Name as its key. Both constructor paths register
 * Name as the key element, but only the capacity path fills DoAppendTo with false. Validation runs
 * per property through Validate(string, bool). When DoAppendTo is set, only properties listed by
 * GetPropertiesForAppending are checked, and the TemplateSelectorValue null check runs only when
 * force is true. Field validation recurses into each MultiDataEditPartField and allows
 * IsTemplatesCommon only in the template named Standard.
 */
using System;
using System.Collections.Generic;

using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable]
	[MetadataType]
    public class MultiDataEditPartTemplate : LicensedElement
    {
        #region Private
        /// <summary>
        /// Reserves room for the single default, DoAppendTo, which Initialize fills.
        /// </summary>
        private const int DefaultValuesCount = 1;
        #endregion Private

        #region Construction

		public MultiDataEditPartTemplate()
			: this(0, 0)
		{
		}

		public MultiDataEditPartTemplate(int capacity, int childrenCapacity)
			: base(capacity + DefaultValuesCount, childrenCapacity)
		{
		    Initialize();
		}

		public MultiDataEditPartTemplate(IDataContainerElement container)
			: base(container)
		{
            SetKeyElements(_keyElements);
		}
		private void Initialize()
		{
		    SetKeyElements(_keyElements);

			Fill("DoAppendTo", false);
		}
        #endregion Construction

        #region Properties
        /// <summary>
        /// Name is the only key element, and the Name setter is the only place in this class that
        /// calls OnKeyChanged.
        /// </summary>
        private static readonly string[] _keyElements = { "Name" };

		[MetadataProperty(IsIndex = true)]
		public string Name
		{
		    get { return GetValue<string>("Name"); }
		    set
		    {
		        this["Name"] = value;
		        // Called after the new value is stored, so key-change handling sees the updated
		        // Name.
		        OnKeyChanged();
		    }
		}

		[MetadataProperty(IsLocalizable = true)]
		public string Description
		{
		    get { return GetValue<string>("Description"); }
		    set { this["Description"] = value; }
		}

		[MetadataProperty]
		public bool DoAppendTo
		{
		    get { return GetValue<bool>("DoAppendTo"); }
		    set { this["DoAppendTo"] = value; }
		}

        
        [MetadataProperty]
        public Enumerations.MultiDataEditTemplateType TemplateType
        {
            get { return GetValue<Enumerations.MultiDataEditTemplateType>("TemplateType"); }
            set { this["TemplateType"] = value; }
        }
        
		[MetadataProperty]
        public string TemplateSelectorValue
		{
            get { return GetValue<string>("TemplateSelectorValue"); }
            set { this["TemplateSelectorValue"] = value; }
		}

		[MetadataProperty]
		public MultiDataEditPartFields Fields
		{
		    get { return GetChild<MultiDataEditPartFields>("Fields", () => new MultiDataEditPartFields()); }
		    set { SetChild(value, "Fields"); }
		}

		[MetadataProperty]
		public FunctionSetActivations FunctionSetActivationList
		{
		    get { return GetChild<FunctionSetActivations>("FunctionSetActivationList", () => new FunctionSetActivations()); }
		    set { SetChild(value, "FunctionSetActivationList"); }
		}

        // This Variable is not relevant for Validation
        public bool HasUserDefinedFields { get; set; }
        #endregion Properties
        
        #region Override
		public override void Validate()
        {
            base.Validate();

			Validate("Name");
            Validate("TemplateType");
			Validate("Fields");	
            Validate("TemplateSelectorValue");
        }

        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<String, ValidationException> exceptions = base.EvalValidate();

            EvalValidate(exceptions, "Name");
            EvalValidate(exceptions, "TemplateType");
			EvalValidate(exceptions, "Fields");
			EvalValidate(exceptions, "TemplateSelectorValue");
			
            return exceptions;
        }

		/// <summary>
		/// Passes force as false, so Validate() and this override never run the
		/// TemplateSelectorValue null check. Callers that need it use Validate(name, true).
		/// </summary>
		public override void Validate(string propertyName)
		{
		    base.Validate(propertyName);
            Validate(propertyName, false);
        }

        public void Validate(string propertyName, bool force)
        {
			// In append mode, properties outside the append list return before any check. For
			// example, TemplateType is skipped unless the base list contains it, while Name and
			// Fields always pass this gate.
			if (DoAppendTo && !GetPropertiesForAppending().Contains(propertyName))
			{
			    return;
			}
            base.Validate(propertyName);

		    switch (propertyName)
		    {
		        case "Name":
		            ValidationHelper.ValidateName(propertyName, Name, true);
		            break;
                case "TemplateType":
                    ValidationHelper.ValidateEnum(propertyName, typeof(Enumerations.MultiDataEditTemplateType), TemplateType);
		            break;
		        case "Fields":
		            if (Fields != null)
					{
		                foreach (MultiDataEditPartField field in Fields)
					    {
		                    // Each field runs its own full Validate first, so a field's range
		                    // errors surface before the template-level IsTemplatesCommon rule.
		                    field.Validate();

						    // The comparison is exact and case-sensitive. The first field with
						    // IsTemplatesCommon set outside "Standard" throws, reporting the whole
						    // Fields collection as the value.
						    if (Name != "Standard" && field.IsTemplatesCommon)
						    {
                                throw new ValidationException(propertyName, Fields, Resources.IsTemplatesCommonIsOnlyValidInDefaultTemplate);
						    }
					    }
					}
					break;
                case "TemplateSelectorValue":
                    if (force)
					{
                        ValidationHelper.NullValidation(propertyName, TemplateSelectorValue);
					}
		            break;
		    }
		}

		public override List<string> GetPropertiesForAppending()
		{
		    // Extends the base append list with Name and Fields, the template-level properties
		    // that Validate(string, bool) still checks when DoAppendTo is set.
		    List<string> propertyNames = base.GetPropertiesForAppending();

		    propertyNames.Add("Name");
		    propertyNames.Add("Fields");

		    return propertyNames;
		}

		public override string ToString()
		{
			return string.Format("MultiDataEditPartTemplate: Name={0}", Name);
		}
		#endregion Override
    }
}
