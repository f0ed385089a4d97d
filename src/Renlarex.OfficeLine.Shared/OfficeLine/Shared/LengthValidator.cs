/*
 * Password rule that accepts passwords of at least a configured number of characters, reporting
 * its own error message and validator type through IPasswordValidator.
 */
using System;

// ReSharper disable once CheckNamespace
namespace Renlarex.OfficeLine.Shared
{
    public class LengthValidator : IPasswordValidator
    {
        private short _minLength;

        public LengthValidator(short minLength)
        {
            // Zero is allowed and makes every password, null included, pass.
            if (minLength < 0)
                throw new ArgumentOutOfRangeException("minLength", minLength, Properties.Resources.PasswordPolicyNegativeMinLength);

            _minLength = minLength;
        }

        public short MinLength
        {
            get { return _minLength; }
        }

        public bool Validate(string password)
        {
            // Null counts as an empty password, so it fails any minimum above zero.
            if (password == null)
                password = string.Empty;

            return password.Length >= MinLength;
        }

        public string ValidationErrorMessage
        {
            get
            {
                return Properties.Resources.PasswordPolicyLengthValidatorMessageFormat(MinLength.ToString());
            }
        }

        public ValidatorTypes ValidatorType
        {
            get { return ValidatorTypes.Length; }
        }
    }
}
