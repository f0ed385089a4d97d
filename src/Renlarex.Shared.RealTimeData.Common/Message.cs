using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using Renlarex.Core.Data;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;
using Renlarex.Shared.ServiceModel;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>Describes <c>Message</c> in terms of the real-time data API.</summary>
	[Serializable]
	[MetadataType]
	public class Message : PackageBase
	{
	    /// <summary>
	    /// Three values are filled by Initialize, so the property capacity is raised by this many;
	    /// keep it equal to the number of Fill calls there.
	    /// </summary>
	    private const int DefaultValuesCount = 3;

	    /// <summary>Initializes an instance of the <see cref="Message" /> class.</summary>
		public Message():this(0, 0)
		{
		}

        /// <summary>Initializes an instance of the <see cref="Message" /> class.</summary>
        /// <param name="capacity">Default capacity of properties</param>
        /// <param name="childrenCapacity">Default capacity of children</param>
        public Message(int capacity, int childrenCapacity):base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // Only the capacity constructors apply defaults; the container constructor keeps
            // whatever values the container already holds.
            Initialize();
        }
	    
		/// <summary>Initializes an instance of the <see cref="Message" /> class.</summary>
        /// <param name="container">An object that implements the <see cref="IDataContainerElement" /> interface.</param>
		public Message(IDataContainerElement container):base(container)
		{
		    // Key elements must be set here too, since this path skips Initialize and the key
		    // would otherwise be undefined.
		    SetKeyElements(_keyElements);
		}

	    private void Initialize()
	    {
            // The key is Name, PartnerId and PackageId; changing this list changes which messages
            // count as duplicates.
            SetKeyElements(_keyElements);
            // These fills must match the DefaultValue attributes on DefaultButton, HasCancelButton
            // and Type, or new and deserialized instances will disagree.
            Fill("DefaultButton", 1);
            Fill("HasCancelButton", true);
            Fill("Type", Enumerations.MessageType.Information);
        }

		/// <summary>Specifies the name of the message.</summary>
		/// <value><c>string</c>The name of the message</value>
        [MetadataProperty(IsIndex = true)]
        public string Name
        {
            get { return GetValue<string>("Name"); }
            set
            {
                this["Name"] = value;
                // Name is part of the key, so the cached key value has to be refreshed after every
                // rename.
                OnKeyChanged();
            }
        }

        /// <summary>Specifies the title of the message.</summary>
        /// <value><c>string</c>The title of the message</value>
        [MetadataProperty(IsLocalizable = true)]
        public string Title
        {
            get { return GetValue<string>("Title"); }
            set { this["Title"] = value; }
        }

        /// <summary>Specifies the message text.</summary>
        /// <value><c>string</c>The message</value>
        [MetadataProperty(IsLocalizable = true)]
        public string MessageText
        {
            get { return GetValue<string>("MessageText"); }
            set { this["MessageText"] = value; }
        }

        /// <summary>Specifies the type of the message.</summary>
        /// <value><c>MessageType</c>The message type Information</value>
        [MetadataProperty(DefaultValue = Enumerations.MessageType.Information)]
        public Enumerations.MessageType Type
        {
            get { return GetValue<Enumerations.MessageType>("Type"); }
            set { this["Type"] = value; }
        }

        /// <summary>Specifies the position of the default button.</summary>
        /// <value><c>int</c>The position of the default button</value>
        [MetadataProperty(DefaultValue = 1)]
        public int DefaultButton
        {
            get { return GetValue<int>("DefaultButton"); }
            set { this["DefaultButton"] = value; }
        }

        /// <summary>Determines if there is an additional cancel button.</summary>
        /// <value><c>bool</c>additional cancel button yes/no</value>
        [MetadataProperty(DefaultValue = true)]
        public bool HasCancelButton
        {
            get { return GetValue<bool>("HasCancelButton"); }
            set { this["HasCancelButton"] = value; }
        }

        /// <summary>Specifies the text of the button1.</summary>
        /// <value><c>string</c> The text of the button1</value>
        [MetadataProperty(IsLocalizable = true)]
        public string ButtonText1
        {
            get { return GetValue<string>("ButtonText1"); }
            set { this["ButtonText1"] = value; }
        }

        /// <summary>Specifies the text of the button2.</summary>
        /// <value><c>string</c> The text of the button2</value>
        [MetadataProperty(IsLocalizable = true)]
        public string ButtonText2
        {
            get { return GetValue<string>("ButtonText2"); }
            set { this["ButtonText2"] = value; }
        }

        /// <summary>Method for validation.</summary>
        public override void Validate()
        {
            // PartnerId and PackageId are checked by the base override, which each
            // Validate(propertyName) call reaches first.
            Validate("PartnerId");
            Validate("PackageId");
            Validate("Name");
            Validate("Title");
            Validate("MessageText");
            // Validation stops at the first property that throws, so the order here decides which
            // error is reported.
            Validate("Type");
            Validate("DefaultButton");
            Validate("ButtonText1");
            Validate("ButtonText2");
        }


        /// <summary>Method for validation.</summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            // Base errors are collected first, then each property adds its own without stopping at
            // the first failure.
            var evalValidationErrors = base.EvalValidate();

            EvalValidate(evalValidationErrors, "PartnerId");
            EvalValidate(evalValidationErrors, "PackageId");
            EvalValidate(evalValidationErrors, "Name");
            EvalValidate(evalValidationErrors, "Title");
            EvalValidate(evalValidationErrors, "MessageText");
            EvalValidate(evalValidationErrors, "Type");
            EvalValidate(evalValidationErrors, "DefaultButton");
            EvalValidate(evalValidationErrors, "ButtonText1");
            EvalValidate(evalValidationErrors, "ButtonText2");

            return evalValidationErrors;
        }

        /// <summary>Validates the given Property</summary>
        /// <param name="propertyName">The property that should be validate</param>
        public override void Validate(string propertyName)
        {
            // The base handles shared properties; the switch below only adds checks for this
            // type's own properties.
            base.Validate(propertyName);

            switch (propertyName)
            {
                case "Name":
                    ValidationHelper.NullValidation("Name", Name);
                    // Names are limited to 50 characters and to the characters accepted by
                    // ValidateNameChars.
                    ValidationHelper.StringLengthValidation("Name", Name, MetadataConstants.MaxNameLength);
                    ValidationHelper.ValidateNameChars("Name", Name);
                    break;

                case "Title":
                    ValidationHelper.NullValidation("Title", Title);
                    ValidationHelper.StringLengthValidation("Title", Title, 255);
                    break;

                case "MessageText":
                    ValidationHelper.NullValidation("MessageText", MessageText);
                    // The message text is required but has no length limit.
                    break;

                case "Type":
                    // Unknown is treated as an unset value and reported as a missing type, not as
                    // an out-of-range one.
                    if (Type == Enumerations.MessageType.Undefined)
                    {
                        throw new ValidationNullException("Type");
                    }
                    break;

                case "DefaultButton":
                    // Only positions 1 and 2 are accepted, matching the two button texts.
                    ValidationHelper.ValidateRange("DefaultButton", DefaultButton, 1, 2);
                    break;

                case "ButtonText1":
                    // Button texts are optional; only their length of at most 70 characters is
                    // checked.
                    ValidationHelper.StringLengthValidation("ButtonText1", ButtonText1, MetadataConstants.MaxButtonTextLength);
                    break;

                case "ButtonText2":
                    ValidationHelper.StringLengthValidation("ButtonText2", ButtonText2, MetadataConstants.MaxButtonTextLength);
                    break;

            }
        }

        /// <summary>Returns a string that represents the current object.</summary>
        /// <returns>A string that represents the current object.</returns>
        /// <filterpriority>2</filterpriority>
        public override string ToString()
        {
            // The label prefix is German for "key"; the key value joins Name, PartnerId and
            // PackageId.
            return String.Format("Schlüssel: {0}, Text: {1}", KeyValue, MessageText);
        }

	    /// <summary>
	    /// Shared by all instances; it is static so every Message uses the same key definition.
	    /// </summary>
	    private static readonly string[] _keyElements = new string[] { "Name", "PartnerId", "PackageId" };
	}
}
