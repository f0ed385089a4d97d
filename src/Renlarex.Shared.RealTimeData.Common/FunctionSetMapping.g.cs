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
	// Represents the mapping to a FunctionSet that is installed in SIND.
	// It is used to compare dependencies installed on this system or to find the possibility to deploy a package.
	[Serializable]
	[MetadataType]
	public class FunctionSetMapping : PackageBase
	{
		static readonly string[] _keyElements = new[] { "Name", "PartnerId", "PackageId" };

		// Ctor
		public FunctionSetMapping()
			: this(0, 0)
		{
		}

		// Ctor
		public FunctionSetMapping(int capacity, int childrenCapacity)
			: base(capacity, childrenCapacity)
		{
			SetKeyElements(_keyElements);
		}

		// Ctor
		public FunctionSetMapping(IDataContainerElement container)
			: base(container)
		{
			SetKeyElements(_keyElements);
		}
		
		// Gets or sets the value Name of FunctionSetMapping.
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

		// Gets or sets the value Dependencies of FunctionSetMapping.
		[MetadataProperty]
		public FunctionSetDependencies Dependencies
		{
			get { return GetChild<FunctionSetDependencies>("FunctionSetDependencies", () => new FunctionSetDependencies()); }
			set { SetChild(value, "FunctionSetDependencies"); }
		}

		public override void Validate()
		{
			Validate("PartnerId");
			Validate("PackageId");
			Validate("Name");
			if (Dependencies != null)
			{
				foreach (var childItem in Dependencies)
				{
					childItem.Validate();
				}
			}
		}

		public override SortedList<string, ValidationException> EvalValidate()
		{
			var result = base.EvalValidate();
			EvalValidate(result, "Name");
			if (Dependencies != null)
			{
				ExecuteEvalValidateForList(result, "FunctionSetDependencies", Dependencies.ToList());
			}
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
			}
		}

		public override string ToString()
		{
			return string.Format("FunctionSetMapping: Name={0}, KeyValue={1}", Name, KeyValue);
		}
	}
}

namespace Renlarex.Shared.RealTimeData.Common
{
	// Represents a set of FunctionSetMapping.
	[Serializable]
	public class FunctionSetMappings : DataContainerSet<FunctionSetMapping>
	{
		public FunctionSetMappings()
		{
		}

		public FunctionSetMappings(IDataContainerElement element)
			: base(element)
		{
		}

		public override string ToString()
		{
			return string.Format("FunctionSetMappings: Count={0}", Count);
		}
	}
}
