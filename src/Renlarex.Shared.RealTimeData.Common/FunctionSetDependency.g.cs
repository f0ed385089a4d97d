using System;
using System.Collections.Generic;
using JetBrains.Annotations;
using Renlarex.Core.Data;
using Renlarex.Core.Logging;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common
{
	// Describes dependencies to a FunctionSetMapping
	[Serializable]
	[MetadataType]
	public class FunctionSetDependency : PackageBase
	{
		static readonly string[] _keyElements = new[] { "Name", "PartnerId", "PackageId" };

		// Ctor
		public FunctionSetDependency()
			: this(0, 0)
		{
		}

		// Ctor
		public FunctionSetDependency(int capacity, int childrenCapacity)
			: base(capacity, childrenCapacity)
		{
			SetKeyElements(_keyElements);
		}

		// Ctor
		public FunctionSetDependency(IDataContainerElement container)
			: base(container)
		{
			SetKeyElements(_keyElements);
		}
		
		// Gets or sets the value Name of FunctionSetDependency.
		[MetadataProperty(IsIndex = true)]
		public string Name
		{
			get { return GetValue<string>("Name"); }
			set
			{
				this["Name"] = value;
				OnKeyChanged();
			}
		}

		public override void Validate()
		{
			Validate("PartnerId");
			Validate("PackageId");
			Validate("Name");
		}

		public override SortedList<string, ValidationException> EvalValidate()
		{
			var result = base.EvalValidate();
			EvalValidate(result, "Name");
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
			return string.Format("FunctionSetDependency: Name={0}, KeyValue={1}", Name, KeyValue);
		}
	}
}

namespace Renlarex.Shared.RealTimeData.Common
{
	// Represents a set of FunctionSetDependency.
	[Serializable]
	public class FunctionSetDependencies : DataContainerSet<FunctionSetDependency>
	{
		public FunctionSetDependencies()
		{
		}

		public FunctionSetDependencies(IDataContainerElement element)
			: base(element)
		{
		}

		public override string ToString()
		{
			return string.Format("FunctionSetDependencies: Count={0}", Count);
		}
	}
}
