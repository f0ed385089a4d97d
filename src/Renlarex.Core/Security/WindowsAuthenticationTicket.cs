/*
 * Ticket that wraps an identity, which can be swapped later through AssignIdentity. Each
 * assignment reruns Initialize, which replaces the name and access hash and always leaves
 * IsValidated false. Claims are never touched here.
 */
using System;
using System.Security.Principal;
using Renlarex.Core.Tools;

namespace Renlarex.Core.Security
{
    [Serializable]
    public class WindowsAuthenticationTicket: AuthenticationTicket
    {
        #region Ctors and Dtors

        public WindowsAuthenticationTicket(IIdentity bootstrapIdentity)
        {
            Initialize(bootstrapIdentity);
        }

        #endregion Ctors and Dtors

        /// <summary>
        /// Left out of serialization, so after a ticket is deserialized BootstrapIdentity is null
        /// while the name and access hash remain.
        /// </summary>
        [NonSerialized]
        private IIdentity _bootstrapIdentity = null;

        #region Public Methods

        public void AssignIdentity(IIdentity newIdentity)
        {
            Initialize(newIdentity);
        }
        
        #endregion

        #region Public Instance Properties

        public IIdentity BootstrapIdentity
        {
            get
            {
                return _bootstrapIdentity;
            }
        }

        #endregion Public Instance Properties

        #region Private Methods

        private void Initialize(IIdentity bootstrapIdentity)
        {
            if (bootstrapIdentity == null)
            {
                throw new ArgumentNullException("bootstrapIdentity");
            }

            _bootstrapIdentity = bootstrapIdentity;
            Name               = bootstrapIdentity.Name;
            IsValidated        = false;

            AccessHash = HashGenerator.GenerateSHA1(bootstrapIdentity.Name);
        }

        #endregion Private Methods
    }
}
