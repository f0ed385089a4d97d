using System.Collections.ObjectModel;
using System.Text;

namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Holds an ordered list of validators; derived classes fill it in their constructors.
    /// </summary>
    public abstract class PasswordPolicyBase : IPasswordPolicy
    {
        private Collection<IPasswordValidator> _validators;

        /// <summary>
        /// Initializes a new instance of the <see cref="PasswordPolicyBase"/> class.
        /// </summary>
        protected PasswordPolicyBase()
        {
            this._validators = new Collection<IPasswordValidator>();
        }

        /// <summary>
        /// Adds a password validator to the validator collection.
        /// </summary>
        /// <param name="validator">The password validator to add.</param>
        protected void AddValidator(IPasswordValidator validator)
        {
            _validators.Add(validator);
        }

        /// <summary>
        /// Inserts a password validator to the validator collection at the specified index.
        /// </summary>
        /// <param name="index">The index to insert the password validator at.</param>
        /// <param name="validator">The password validator to add.</param>
        protected void InsertValidator(int index, IPasswordValidator validator)
        {
            _validators.Insert(index, validator);
        }

        /// <summary>
        /// Gets the validator collection.
        /// </summary>
        protected Collection<IPasswordValidator> Validators
        {
            get { return _validators; }
        }

        /// <summary>
        /// Every validator runs, even after a failure, so that all messages are collected, one per
        /// line. Messages is null exactly when the result is true.
        /// </summary>
        public virtual bool CheckPassword(string password, out string messages)
        {
            var sb = new StringBuilder();
            var result = true;

            foreach (var validator in Validators)
            {
                if (!validator.Validate(password))
                {
                    sb.AppendLine(validator.ValidationErrorMessage);
                    result = false;
                }
            }

            if (!result)
            {
                messages = sb.ToString();
            }
            else
            {
                messages = null;
            }

            return result;
        }
    }
}
