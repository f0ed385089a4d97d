namespace Renlarex.Core.Expressions
{
	/// <summary>
	/// Kennzeichnet einen Ausdruck, der als Einschränkung (Filter-Bedingung) verwendet werden kann.
	/// </summary>
	public interface IRestrictionExpression : IExpression
	{
	}
}
