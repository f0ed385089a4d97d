namespace Renlarex.Core.Expressions
{
	/// <summary>
	/// Defines the concatenation modes of two expressions.
	/// </summary>
	public enum ExpressionConcatenation
	{
		/// <summary>
		/// Two expressions are concatenated with a AND-operator.
		/// </summary>
		And,

		/// <summary>
		/// Two expressions are concatenated with a OR-operator.
		/// </summary>
		Or
	}
}
