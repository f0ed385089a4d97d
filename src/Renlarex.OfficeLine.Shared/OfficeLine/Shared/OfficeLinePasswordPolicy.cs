namespace Renlarex.OfficeLine.Shared
{
    public class OfficeLinePasswordPolicy : CharClassPasswordPolicy
    {
        /// <summary>
        /// Passwords need at least 9 characters and at least one letter, one digit and one special
        /// character, because the class minimum defaults to the number of selected classes, which
        /// is 3.
        /// </summary>
        private const short MIN_PASSWORD_LENGTH = 9;
        private const byte MIN_MATCH_COUNT = 1;

        /// <summary>
        /// Initializes a new instance of the <see cref="OfficeLinePasswordPolicy"/> class with default
        /// settings.
        /// </summary>
        public OfficeLinePasswordPolicy() :
            base(CharClasses.Letters | CharClasses.Digits | CharClasses.SpecialChars, MIN_MATCH_COUNT)
        {
            // Placed at index 0 so the length message comes before the class messages.
            base.InsertValidator(0, new LengthValidator(MIN_PASSWORD_LENGTH));
        }
    }
}
