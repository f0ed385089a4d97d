using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using ValidationException = Renlarex.Shared.RealTimeData.Common.Exceptions.ValidationException;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// This binds a handler class in a named assembly to an event name, and Order sets its position
    /// among the handlers for that event.
    /// </summary>
    [Serializable, MetadataType]
    public class EventHandlerMapping : PackageBase
    {
        /// <summary>
        /// The key is Name plus PartnerId and PackageId, so handler names need to be unique only
        /// within a package.
        /// </summary>
        private static readonly string[] _keyElements = new string[] { "Name", "PartnerId", "PackageId" };

        /// <summary>
        /// Constructor
        /// </summary>
        public EventHandlerMapping()
        {
            Initialize();
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="capacity"></param>
        /// <param name="childrenCapacity"></param>
        public EventHandlerMapping(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
            Initialize();
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="container"></param>
        public EventHandlerMapping(IDataContainerElement container)
            : base(container)
        {
            // The container constructor sets the keys without applying the Order default.
            SetKeyElements(_keyElements);
        }

        private void Initialize()
        {
            SetKeyElements(_keyElements);

            // New mappings start with Order 10, which leaves room to place other handlers before
            // or after them.
            Fill("Order", 10);

        }

        /// <summary>
        /// Gets or sets the Name
        /// </summary>
        [MetadataProperty(IsIndex = true)]
        public string Name
        {
            get { return GetValue<string>("Name"); }
            set { this["Name"] = value; OnKeyChanged(); }
        }

        /// <summary>
        /// Gets or sets the description
        /// </summary>
        [MetadataProperty]
        public string Description
        {
            get { return GetValue<string>("Description"); }
            set { this["Description"] = value; }
        }

        /// <summary>
        /// Gets or sets the event name
        /// </summary>
        [MetadataProperty]
        public string EventName
        {
            get { return GetValue<string>("EventName"); }
            set { this["EventName"] = value; }
        }

        /// <summary>
        /// Gets or sets the assembly name
        /// </summary>
        [MetadataProperty]
        public string AssemblyName
        {
            get { return GetValue<string>("AssemblyName"); }
            set { this["AssemblyName"] = value; }
        }

        /// <summary>
        /// Gets or sets the class name
        /// </summary>
        [MetadataProperty]
        public string ClassName
        {
            get { return GetValue<string>("ClassName"); }
            set { this["ClassName"] = value; }
        }

        /// <summary>
        /// Gets or sets the order
        /// </summary>
        [MetadataProperty]
        public int Order
        {
            get { return GetValue<int>("Order"); }
            set { this["Order"] = value; }
        }

        [MetadataProperty]
        public bool CheckVersion
        {
            get { return GetValue<bool>("CheckVersion"); }
            set { this["CheckVersion"] = value; }
        }

        /// <summary>
        /// Validates the instance
        /// </summary>
        public override void Validate()
        {
            base.Validate();
            Validate("PartnerId");
            Validate("PackageId");
            Validate("Name");
            Validate("EventName");
            Validate("AssemblyName");
            Validate("ClassName");
        }

        /// <summary>
        /// Validates the instance
        /// </summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> exceptions = base.EvalValidate();

            EvalValidate(exceptions, "PartnerId");
            EvalValidate(exceptions, "PackageId");
            EvalValidate(exceptions, "Name");
            EvalValidate(exceptions, "EventName");
            EvalValidate(exceptions, "AssemblyName");
            EvalValidate(exceptions, "ClassName");

            return exceptions;
        }

        /// <summary>
        /// Validates a specific property
        /// </summary>
        /// <param name="propertyName"></param>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);
            switch (propertyName)
            {
                case "Name":
                    ValidationHelper.NullValidation("Name", Name);
                    ValidationHelper.StringLengthValidation("Name", Name, 64);
                    // The same name rules apply as for deployment files: not null, at most 64
                    // characters, and valid name characters only.
                    ValidationHelper.ValidateNameChars("Name", Name);
                    break;
                case "EventName":
                    ValidationHelper.NullValidation("EventName", EventName);
                    // Event names may be up to 255 characters long.
                    ValidationHelper.StringLengthValidation("EventName", EventName, 255);
                    break;
                case "AssemblyName":
                    ValidationHelper.NullValidation("AssemblyName", AssemblyName);
                    // Only presence is checked here; whether the assembly or class can actually be
                    // loaded is not checked.
                    break;
                case "ClassName":
                    ValidationHelper.NullValidation("ClassName", ClassName);
                    break;
            }
        }

        /// <summary>
        /// Returns a string which identifies this instance.
        /// </summary>
        /// <returns>
        /// A <see cref="T:System.String"></see> that represents the current instance.
        /// </returns>
        public override string ToString()
        {
            return string.Format("EventHandlerMapping: Name={0}, KeyValue={1}", Name, KeyValue);
        }
    }

    [Serializable]
    public class EventHandlerMappings : DataContainerSet<EventHandlerMapping>
    {
        public EventHandlerMappings()
        {
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="element"></param>
        public EventHandlerMappings(IDataContainerElement element)
            : base(element)
        {
        }

        /// <summary>
        /// Returns a string which identifies this collection.
        /// </summary>
        /// <returns>
        /// A <see cref="T:System.String"></see> that represents the current instance.
        /// </returns>
        public override string ToString()
        {
            return string.Format("EventHandlerMappings: Count={0}", Count);
        }
    }
}
