using System;
using Renlarex.Core.Expressions;

namespace Renlarex.Shared.Validation
{
    /// <summary>
    /// Lambda expression validator implementation.
    /// </summary>
    /// <typeparam name="T">Object type validated by the validator.</typeparam>
    public class LambdaExpressionValidator<T> : Validator<T>
    {
        /// <summary>
        /// Anonymous method to validate the object.
        /// </summary>
        private Func<T, bool> _validate;

        /// <summary>
        /// Initializes an instance of the <c>LambdaExpressionValidator</c> class with 
        /// a validation expression. The validator isn't immediately initialized, the 
        /// expression is compiled with the first use of the validation.
        /// </summary>
        /// <param name="expression">Expression used to validate the object.</param>
        public LambdaExpressionValidator(Expression expression)
            : this(expression, false) { }

        /// <summary>
        /// Initializes an instance of the <c>LambdaExpressionValidator</c> class with
        /// a validation expression and an indication whether lazy loading should be used.
        /// </summary>
        /// <param name="expression">Expression used to validate the object.</param>
        /// <param name="lazyLoading">True if the validator should be lazy loaded, otherwise false.</param>
        public LambdaExpressionValidator(Expression expression, bool lazyLoading)
            : this(expression, "Der Wert entspricht nicht der hinterlegten Regel!", lazyLoading) { }

        /// <summary>
        /// Initializes an instance of the <c>LambdaExpressionValidator</c> class with
        /// a validation expression and a error message to use when the validation fails.
        /// </summary>
        /// <param name="expression">Expression used to validate the object.</param>
        /// <param name="errorMessage">Error message to display when the validation fails.</param>
        public LambdaExpressionValidator(Expression expression, string errorMessage)
            : this(expression, errorMessage, false)
        {
        }

        /// <summary>
        /// Initializes an instance of the <c>LambdaExpressionValidator</c> class with
        /// a validation expression, a error message to use when the validation fails
        /// and an indication whether lazy loading should be used.
        /// </summary>
        /// <param name="expression">Expression used to validate the object.</param>
        /// <param name="errorMessage">Error message to display when the validation fails.</param>
        /// <param name="lazyLoading">True if the validator should be lazy loaded, otherwise false.</param>
        public LambdaExpressionValidator(Expression expression, string errorMessage, bool lazyLoading)
        {
            Expression = expression;
            ErrorMessage = errorMessage;

            // Eager compiling surfaces expression errors in the constructor; lazy mode delays them
            // until the first Validate.
            if (!lazyLoading)
            {
                _validate = CreateLambda();
            }
        }

        /// <summary>
        /// Compiles the expression to a lambda expression which can be
        /// used to test it.
        /// </summary>
        /// <returns>The expression compiled to a delegate.</returns>
        private Func<T, bool> CreateLambda()
        {
            return new LinqExpressionAdapter().GetCompiledValidationLambda<T>(Expression);
        }

        /// <summary>
        /// <para>Implements validation logic for the <b>LambdaExpressionValidator</b>.</para>
        /// </summary>
        /// <param name="value">The object to validate.</param>
        /// <param name="results">The validation results.</param>
        protected override void Validate(T value, ValidationResults results)
        {
            // Compiling on first use is not synchronized, so concurrent first calls may each
            // compile; the last result is kept.
            if (_validate == null)
            {
                _validate = CreateLambda();
            }

            // A false result adds one ValidationResult holding the message, this validator and the
            // value; a true result adds nothing.
            if (!_validate(value))
            {
                results.Add(new ValidationResult(ErrorMessage, this, value));
            }
        }

        /// <summary>
        /// Expression used to validate the objects.
        /// </summary>
        public Expression Expression { get; private set; }

        /// <summary>
        /// Error message to display when the validation fails.
        /// </summary>
        public string ErrorMessage { get; private set; }
    }
}
