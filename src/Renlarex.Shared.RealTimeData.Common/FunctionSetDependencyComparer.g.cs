using System;
using System.Collections.Generic;
using Renlarex.Core.Logging;

namespace Renlarex.Shared.RealTimeData.Common
{
	// Represents a comparator to get the same FunctionSetDependency.
	public class FunctionSetDependencyComparer : IEqualityComparer<FunctionSetDependency>
	{
		public bool Equals(FunctionSetDependency x, FunctionSetDependency y)
		{
            return StringComparer.InvariantCultureIgnoreCase.Equals(x.Name, y.Name) && StringComparer.InvariantCultureIgnoreCase.Equals(x.PartnerId, y.PartnerId) && StringComparer.InvariantCultureIgnoreCase.Equals(x.PackageId, y.PackageId);
		}

		public int GetHashCode(FunctionSetDependency obj)
		{
			var comparer = StringComparer.InvariantCultureIgnoreCase;
			return (obj.Name == null ? 0 : comparer.GetHashCode(obj.Name))
				^ (obj.PartnerId == null ? 0 : comparer.GetHashCode(obj.PartnerId))
				^ (obj.PackageId == null ? 0 : comparer.GetHashCode(obj.PackageId));
		}
	}
}
