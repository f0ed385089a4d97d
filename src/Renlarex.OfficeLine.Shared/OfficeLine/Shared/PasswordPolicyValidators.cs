using System.Text.RegularExpressions;
using Renlarex.OfficeLine.Shared.Properties;
using System;

namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Represents a validator that checks for special characters.
    /// </summary>
    public class SpecialCharValidator : RegexValidatorBase
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="SpecialCharValidator"/> class.
        /// </summary>
        public SpecialCharValidator() : this(1)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="SpecialCharValidator"/> class with a specified
        /// minimum match count.
        /// </summary>
        /// <param name="minMatchCount">The minimum match count.</param>
        public SpecialCharValidator(byte minMatchCount) : base(@"[^A-Za-z0-9]", minMatchCount)
        {
        }

        public override string ValidationErrorMessage
        {
            get { return Properties.Resources.PasswordPolicySpecialCharValidatorMessageFormat(MinMatchCount.ToString()); }
        }

        public override ValidatorTypes ValidatorType
        {
            get { return ValidatorTypes.CharClass; }
        }
    }

    /// <summary>
    /// Represents a validator that checks for letters.
    /// </summary>
    public class LetterValidator : RegexValidatorBase
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="LetterValidator"/> class.
        /// </summary>
        public LetterValidator() : this(1)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="LetterValidator"/> class with a specified
        /// minimum match count.
        /// </summary>
        /// <param name="minMatchCount">The minimum match count.</param>
        public LetterValidator(byte minMatchCount) : base(@"[A-Za-z]", minMatchCount)
        {
        }

        public override string ValidationErrorMessage
        {
            get { return Properties.Resources.PasswordPolicyLetterValidatorMessageFormat(MinMatchCount.ToString()); }
        }

        public override ValidatorTypes ValidatorType
        {
            get { return ValidatorTypes.CharClass; }
        }
    }

    /// <summary>
    /// Represents a validator that checks for uppercase letters.
    /// </summary>
    public class UpperCaseLetterValidator : RegexValidatorBase
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="UpperCaseLetterValidator"/> class.
        /// </summary>
        public UpperCaseLetterValidator() : this(1)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpperCaseLetterValidator"/> class with a specified
        /// minimum match count.
        /// </summary>
        /// <param name="minMatchCount">The minimum match count.</param>
        public UpperCaseLetterValidator(byte minMatchCount) : base(@"[A-Z]", minMatchCount)
        {
        }

        public override string ValidationErrorMessage
        {
            get { return Properties.Resources.PasswordPolicyUpperCaseLetterValidatorMessageFormat(MinMatchCount.ToString()); }
        }

        public override ValidatorTypes ValidatorType
        {
            get { return ValidatorTypes.CharClass; }
        }
    }

    /// <summary>
    /// Represents a validator that checks for lowercase letters.
    /// </summary>
    public class LowerCaseLetterValidator : RegexValidatorBase
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="LowerCaseLetterValidator"/> class.
        /// </summary>
        public LowerCaseLetterValidator() : this(1)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="LowerCaseLetterValidator"/> class with a specified
        /// minimum match count.
        /// </summary>
        /// <param name="minMatchCount">The minimum match count.</param>
        public LowerCaseLetterValidator(byte minMatchCount) : base(@"[a-z]", minMatchCount)
        {
        }

        public override string ValidationErrorMessage
        {
            get { return Properties.Resources.PasswordPolicyLowerCaseLetterValidatorMessageFormat(MinMatchCount.ToString()); }
        }

        public override ValidatorTypes ValidatorType
        {
            get { return ValidatorTypes.CharClass; }
        }
    }

    /// <summary>
    /// Represents a validator that checks for digits.
    /// </summary>
    public class DigitValidator : RegexValidatorBase
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DigitValidator"/> class.
        /// </summary>
        public DigitValidator() : this(1)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DigitValidator"/> class with a specified
        /// minimum match count.
        /// </summary>
        /// <param name="minMatchCount">The minimum match count.</param>
        public DigitValidator(byte minMatchCount) : base(@"[0-9]", minMatchCount)
        {
        }

        public override string ValidationErrorMessage
        {
            get { return Properties.Resources.PasswordPolicyDigitValidatorMessageFormat(MinMatchCount.ToString()); }
        }

        public override ValidatorTypes ValidatorType
        {
            get { return ValidatorTypes.CharClass; }
        }
    }

    /// <summary>
    /// Represents a base class for validators that validate using regular expressions.
    /// </summary>
    public abstract class RegexValidatorBase : IPasswordValidator
    {
        private string _regexPattern;
        private byte _minMatchCount;

        /// <summary>
        /// Initializes a new instance of the <see cref="RegexValidatorBase"/> class.
        /// </summary>
        /// <param name="regexPattern">The regular expression pattern.</param>
        /// <param name="minMatchCount">The minimum match count.</param>
        /// <exception cref="ArgumentNullException">Raised if <paramref name="regexPattern"/> is <c>null</c> or an empty string.</exception>
        protected RegexValidatorBase(string regexPattern, byte minMatchCount)
        {
            // Every derived validator passes a fixed pattern, so this check only matters for new
            // subclasses.
            if (String.IsNullOrEmpty(regexPattern))
            {
                throw new ArgumentNullException("regexPattern");
            }

            // A minimum of zero would let every non-empty password pass, so it is rejected here.
            if (minMatchCount == 0)
            {
                throw new ArgumentOutOfRangeException("minMatchCount", Properties.Resources.PasswordPolicyMinMatchCountZero);
            }

            this._regexPattern = regexPattern;
            this._minMatchCount = minMatchCount;
        }

        /// <summary>
        /// Gets the regular expression pattern.
        /// </summary>
        public string RegexPattern
        {
            get { return _regexPattern; }
        }

        /// <summary>
        /// Gets the minimum match count.
        /// </summary>
        public byte MinMatchCount
        {
            get { return _minMatchCount; }
        }

        public bool Validate(string password)
        {
            // A null or empty password fails every regex validator, even though Regex.Matches
            // would throw on null.
            if (String.IsNullOrEmpty(password))
                return false;
            // The pattern is interpreted again on each call. Each regex match is one character, so
            // this counts characters. Example: "ab1" against [A-Za-z] gives 2 matches.
            return Regex.Matches(password, RegexPattern).Count >= MinMatchCount;
        }

        public abstract string ValidationErrorMessage { get; }
        public abstract ValidatorTypes ValidatorType { get; }
    }
}
