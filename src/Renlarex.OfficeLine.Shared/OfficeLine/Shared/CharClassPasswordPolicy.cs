using Renlarex.OfficeLine.Shared.Properties;
using System;
using System.Text;

namespace Renlarex.OfficeLine.Shared
{
    public class CharClassPasswordPolicy : PasswordPolicyBase
    {
        private byte _minCharClassMatchCount;

        /// <summary>
        /// Initializes a new instance of the <see cref="CharClassPasswordPolicy"/> class that requires
        /// at least one character match of each specified character class.
        /// </summary>
        /// <param name="charClasses">Specifies the character classes to use.</param>
        /// <exception cref="ArgumentException">At least one character class must be specified.</exception>
        public CharClassPasswordPolicy(CharClasses charClasses) : this(charClasses, 1)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="CharClassPasswordPolicy"/> class that requires
        /// a specified minimum character match count of each specified character class.
        /// </summary>
        /// <param name="charClasses">Specifies the character classes to use.</param>
        /// <param name="minMatchCount">Specifies the minimum match count.</param>
        /// <exception cref="ArgumentException">At least one character class must be specified.</exception>
        public CharClassPasswordPolicy(CharClasses charClasses, byte minMatchCount)
            : this(charClasses, minMatchCount, GetCharClassCount(charClasses))
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="CharClassPasswordPolicy"/> class that requires
        /// a specified minimum character class match count.
        /// </summary>
        /// <param name="charClasses">Specifies the character classes to use.</param>
        /// <param name="minMatchCount">Specifies the minimum match count.</param>
        /// <param name="minCharClassMatchCount">Specifies the minimum character class match count.</param>
        /// <exception cref="ArgumentException">At least one character class must be specified.</exception>
        /// <exception cref="ArgumentOutOfRangeException">The character class match count is out of range.</exception>
        public CharClassPasswordPolicy(CharClasses charClasses, byte minMatchCount, byte minCharClassMatchCount)
        {
            // The required class matches can never exceed the number of selected classes,
            // otherwise no password could ever pass.
            if (minCharClassMatchCount > GetCharClassCount(charClasses))
            {
                // The parameter name passed here differs from the constructor's parameter name.
                throw new ArgumentOutOfRangeException("minCharClassMatches", minCharClassMatchCount, Properties.Resources.PasswordPolicyMinCharClassMatchesTooHigh);
            }

            // Zero is accepted and then makes the character classes optional, so only length rules
            // can fail the check.
            this._minCharClassMatchCount = minCharClassMatchCount;

            // Validators are added in a fixed order; the order only affects the order of the
            // messages.
            if ((charClasses & CharClasses.Letters) == CharClasses.Letters)
            {
                AddValidator(new LetterValidator(minMatchCount));
            }

            if ((charClasses & CharClasses.UpperCaseLetters) == CharClasses.UpperCaseLetters)
            {
                AddValidator(new UpperCaseLetterValidator(minMatchCount));
            }

            if ((charClasses & CharClasses.LowerCaseLetters) == CharClasses.LowerCaseLetters)
            {
                AddValidator(new LowerCaseLetterValidator(minMatchCount));
            }

            if ((charClasses & CharClasses.Digits) == CharClasses.Digits)
            {
                AddValidator(new DigitValidator(minMatchCount));
            }

            if ((charClasses & CharClasses.SpecialChars) == CharClasses.SpecialChars)
            {
                AddValidator(new SpecialCharValidator(minMatchCount));
            }
        }

        private static byte GetCharClassCount(CharClasses charClasses)
        {
            // Counts the selected classes; Letters overlaps the case classes but still counts as a
            // class of its own, so Letters | UpperCaseLetters gives 2.
            var charClassCount = (byte)0;
            if ((charClasses & CharClasses.Letters) == CharClasses.Letters)
            {
                charClassCount += 1;
            }

            if ((charClasses & CharClasses.UpperCaseLetters) == CharClasses.UpperCaseLetters)
            {
                charClassCount += 1;
            }

            if ((charClasses & CharClasses.LowerCaseLetters) == CharClasses.LowerCaseLetters)
            {
                charClassCount += 1;
            }

            if ((charClasses & CharClasses.Digits) == CharClasses.Digits)
            {
                charClassCount += 1;
            }

            if ((charClasses & CharClasses.SpecialChars) == CharClasses.SpecialChars)
            {
                charClassCount += 1;
            }

            return charClassCount;
        }

        /// <summary>
        /// Length rules are mandatory; character classes only need _minCharClassMatchCount hits in
        /// total. Example: three classes with a minimum of 2 pass when letters and digits are
        /// present but no special character.
        /// </summary>
        public override bool CheckPassword(string password, out string messages)
        {
            var result = true;
            var sb = new StringBuilder();
            // Counted but never used for the decision; only ruleMatches is compared against the
            // minimum.
            var charClassCount = 0;
            var ruleMatches = 0;

            foreach (var validator in Validators)
            {
                if (validator.ValidatorType == ValidatorTypes.CharClass)
                {
                    charClassCount++;
                }

                if (!validator.Validate(password))
                {
                    // A failed class is reported even when the password passes overall, but those
                    // messages are discarded on success.
                    sb.AppendLine(validator.ValidationErrorMessage);
                    if (validator.ValidatorType == ValidatorTypes.Length)
                    {
                        // Only a failing length rule sets the result to false outright; a failing
                        // class only withholds a match.
                        result = false;
                    }
                }
                else if (validator.ValidatorType == ValidatorTypes.CharClass)
                {
                    ruleMatches++;
                }
            }

            // On success messages is null rather than empty, as in the base class.
            if (result && ruleMatches >= _minCharClassMatchCount)
            {
                messages = null;
                return true;
            }

            messages = sb.ToString();
            return false;
        }
    }
}
