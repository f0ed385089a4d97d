/*
 * Node kinds of the expression tree. Undefined is zero, so a default value means no kind, and the
 * rest are numbered from 1 in declared order.
 */
namespace Renlarex.Core.Expressions
{
	/// <summary>
	/// Die Knoten-Typen des Ausdrucks-Baums (siehe <see cref="IExpression.NodeType"/>).
	/// </summary>
	public enum ExpressionType
	{
		Undefined = 0,
		Between,
		Case,
		Divide,
		Equals,
		Field,
		FieldAssignment,
		Function,
		GreaterThan,
		GreaterThanOrEqual,
		In,
		LessThan,
		LessThanOrEqual,
		Like,
		Literal,
		LogicalAnd,
		LogicalOr,
		Minus,
		Multiply,
		Not,
		NotEquals,
		NotNull,
		Null,
		Order,
		Parameter,
		Parantheses,
		Plus
	}
}
