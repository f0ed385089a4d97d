using System;
using System.Linq;

namespace Renlarex.Core.Expressions
{
    /// <summary>
    /// Defines the basic responsbilities of all expression visitable objects.
    /// </summary>
    public interface IVisitableExpression
    {
        /// <summary>
        /// Accepts the visit from an expression visitor.
        /// </summary>
        /// <param name="visitor">Object to accept the visit.</param>
        void Accept(ExpressionVisitor visitor);
    }
}
