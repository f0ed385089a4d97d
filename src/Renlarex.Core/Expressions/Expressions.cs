using System.Collections.Generic;

namespace Renlarex.Core.Expressions
{
    /// <summary>
    /// Definiert eine Auflistung von <see cref="IExpression"/>-Typen.
    /// </summary>
    public class Expressions : List<IExpression>
    {
        /// <summary>
        /// Plain list of expressions with no added behavior.
        /// </summary>
        public Expressions()
        {
        }
    }
}
