using System.Security.Principal;

namespace Renlarex.Shared.Web.Configuration
{
    /// <summary>
    /// Calls object for creating a special sddl ace entry
    /// </summary>
    public class SddlAce
    {
        private readonly bool _canListen;
        private readonly bool _canDelegate;
        private readonly SecurityIdentifier _sid;
        private readonly string _accountName;

        /// <summary>
        /// Initializes an new instance of the <c>SddlAce</c> calls.
        /// </summary>
        /// <param name="sid">allowed user</param>
        /// <param name="canListen">allowed listen</param>
        /// <param name="canDelegate">allowed delegate</param>
        public SddlAce(SecurityIdentifier sid, bool canListen, bool canDelegate)
        {
            _sid = sid;
            // Translating to an NTAccount throws IdentityNotMappedException when the SID has no
            // account name, so every ACE needs a resolvable account.
            _accountName = _sid.Translate(typeof(NTAccount)).ToString();
            _canListen = canListen;
            _canDelegate = canDelegate;
        }
        /// <summary>
        /// Initializes an new instance of the <c>SddlAce</c> calls.
        /// </summary>
        /// <param name="accountSddl">allowed user</param>
        /// <param name="permission">allowed rights</param>
        public SddlAce(string accountSddl, string permission)
        {
            // Only this constructor sets AccountSddl; the SID-based one leaves it null.
            AccountSddl = accountSddl;
            // The permission is mapped through SddlParser.GetPermissions, so an unknown right
            // gives false for both flags.
            SddlParser.GetPermissions(permission, out _canListen, out _canDelegate);
            _sid = new SecurityIdentifier(accountSddl);
            _accountName = _sid.Translate(typeof(NTAccount)).ToString();
        }

        /// <summary>
        /// Get the sddl notation of account as a string
        /// </summary>
        public string AccountSddl { get; private set; }

        /// <summary>
        /// Gets a value indicating whether listen is allowed
        /// </summary>
        public bool CanListen { get { return _canListen; } }

        /// <summary>
        /// Gets a value indicating whether delegation is allowed
        /// </summary>
        public bool CanDelegate { get { return _canDelegate; } }

        /// <summary>
        /// Get the <c>SecurityIdentifier</c> of the receiving account
        /// </summary>
        public SecurityIdentifier Sid { get { return _sid; } }

        /// <summary>
        /// Get the name of the receiving account
        /// </summary>
        public string AccountName { get { return _accountName; } }

    }
}
