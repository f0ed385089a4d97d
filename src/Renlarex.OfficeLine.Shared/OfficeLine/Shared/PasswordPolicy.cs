namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Gets the current password policy.
    /// </summary>
    public static class PasswordPolicy
    {
        private static IPasswordPolicy _policy;

        /// <summary>
        /// Gets the current password policy.
        /// </summary>
        public static IPasswordPolicy Current
        {
            get
            {
                // The lazy creation is not synchronized, so concurrent first calls may each create
                // an instance; all instances are equivalent.
                if (_policy == null)
                {
                    _policy = new OfficeLinePasswordPolicy();
                }

                return _policy;
            }
        }
    }
}
