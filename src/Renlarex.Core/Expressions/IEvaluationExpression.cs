namespace Renlarex.Core.Expressions
{
	/// <summary>
	/// Kennzeichnet einen Ausdruck, der einen Wert berechnet (Rechen-Operation).
	/// </summary>
	public interface IEvaluationExpression : IExpression
	{
	}
}
