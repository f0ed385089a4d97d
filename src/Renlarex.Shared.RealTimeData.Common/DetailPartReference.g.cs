using System;
using System.Collections.Generic;
using System.Linq;
using JetBrains.Annotations;
using Renlarex.Core.Data;
using Renlarex.Core.Logging;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common
{
	// Contains all used values of a part.
	[Serializable]
	[MetadataType]
	public class DetailPartReference : PackageBase
	{
		const int DefaultValuesCount = 1; 
		static readonly string[] _keyElements = new[] { "Name", "PartnerId", "PackageId" };

		// Ctor
		public DetailPartReference()
			: this(0, 0)
		{
		}

		// Ctor
		public DetailPartReference(int capacity, int childrenCapacity)
			: base(capacity + DefaultValuesCount, childrenCapacity)
		{
			Initialize();
		}

		// Ctor
		public DetailPartReference(IDataContainerElement container)
			: base(container)
		{
			SetKeyElements(_keyElements);
		}

		// Initialize the instance partially.
		void Initialize()
		{

			SetKeyElements(_keyElements);
			Fill("IsVisible", true);
		}
		
		// Gets or sets the value Name of DetailPartReference.
		[MetadataProperty]
		public string Name
		{
			get { return GetValue<string>("Name"); }
			set
			{
				this["Name"] = value;
				OnKeyChanged();
			}
		}

		// Gets or sets the value ConfigurationId of DetailPartReference.
		public string ConfigurationId
		{
			get { return GetValue<string>("ConfigurationId"); }
			set { this["ConfigurationId"] = value; }
		}

		// Gets or sets the value IsIndependent of DetailPartReference.
		// Determines if the part is called independently from another part.
		[MetadataProperty]
		public bool IsIndependent
		{
			get { return GetValue<bool>("IsIndependent"); }
			set { this["IsIndependent"] = value; }
		}

		// Gets or sets the value ModificationParameter of DetailPartReference.
		[MetadataProperty]
		public string ModificationParameter
		{
			get { return GetValue<string>("ModificationParameter"); }
			set { this["ModificationParameter"] = value; }
		}

		// Gets or sets the value ModifiedTitle of DetailPartReference.
		public string ModifiedTitle
		{
			get { return GetValue<string>("ModifiedTitle"); }
			set { this["ModifiedTitle"] = value; }
		}

		// Gets or sets the value ModifiedTitleExtension of DetailPartReference.
		public string ModifiedTitleExtension
		{
			get { return GetValue<string>("ModifiedTitleExtension"); }
			set { this["ModifiedTitleExtension"] = value; }
		}

		// Gets or sets the value IsVisible of DetailPartReference.
		public bool IsVisible
		{
			get { return GetValue<bool>("IsVisible"); }
			set { this["IsVisible"] = value; }
		}

		// Gets or sets the value Metadata of DetailPartReference.
		public PartChoice Metadata
		{
			get { return GetChild<PartChoice>("Metadata"); }
			set { SetChild(value, "Metadata"); }
		}

		public override void Validate()
		{
			Validate("PartnerId");
			Validate("PackageId");
			Validate("Name");
			Validate("IsIndependent");
			Validate("ModificationParameter");
		}

		public override SortedList<string, ValidationException> EvalValidate()
		{
			var result = base.EvalValidate();
			EvalValidate(result, "PartnerId");
			EvalValidate(result, "PackageId");
			EvalValidate(result, "Name");
			EvalValidate(result, "IsIndependent");
			EvalValidate(result, "ModificationParameter");
			return result;
		}

		public override void Validate(string propertyName)
		{
			base.Validate(propertyName);

			switch(propertyName)
			{
				case "Name":
					ValidationHelper.ValidateName("Name", Name, true);
					break;		
				case "IsIndependent":
					break;		
				case "ModificationParameter":
					break;		
			}
		}

		public override string ToString()
		{
			return string.Format("DetailPartReference: Key={0}", KeyValue);
		}
	}
}

namespace Renlarex.Shared.RealTimeData.Common
{
	// Represents a set of DetailPartReference.
	[Serializable]
	public class DetailPartReferences : DataContainerSet<DetailPartReference>
	{
		public DetailPartReferences()
		{
		}

		public DetailPartReferences(IDataContainerElement element)
			: base(element)
		{
		}

		public override string ToString()
		{
			return string.Format("DetailPartReferences: Count={0}", Count);
		}
	}
}
