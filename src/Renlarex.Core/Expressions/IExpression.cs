namespace Renlarex.Core.Expressions
{
	/// <summary>
	/// Defines the basic responsbilities of an SubSonicExpression objects.
	/// </summary>
	public interface IExpression : IVisitableExpression, System.Xml.Serialization.IXmlSerializable
	{
		/// <summary>
		/// Gets the type of this <see cref="IExpression"/> node.
		/// </summary>
		ExpressionType NodeType { get; }

		/// <summary>
		/// Deep copies this expression.
		/// </summary>
		/// <returns>Deep copy of this expression.</returns>
		IExpression Clone();
	}
}
