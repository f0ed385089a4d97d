/*
 * Enumerates the six relational operators a comparison can apply.
 */
using JetBrains.Annotations;

namespace Renlarex.Core.ComponentModel
{
	public enum ComparisonOperatorType
	{
		Equal,
		NonEqual,
		GreaterThan,
		GreaterThanOrEqual,
		LessThan,
		LessThanOrEqual
	}
}
