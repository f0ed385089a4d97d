using System;
using System.Collections.Generic;
using System.Security.AccessControl;
using System.Security.Principal;
using AceFlags = System.Security.AccessControl.AceFlags;

namespace Renlarex.Shared.Web.Configuration
{
    /// <summary>
    /// Klasse zur dynamischen Ermittlung einer Sddl
    /// </summary>
    public class SddlItem : ISddlItem
    {
        /// <summary>
        /// GenericExecute in an ACE shows as "GX" in SDDL, which SddlParser reads as listen-only.
        /// </summary>
        private const int GenericExecute = 0x20000000;

        private readonly DiscretionaryAcl _dacl;
        /// <summary>
        /// An item is either text mode, holding a fixed SDDL string, or DACL mode, building one
        /// from ACEs; the two never mix.
        /// </summary>
        private readonly bool _sddlTextMode;
        private readonly string _sddl;

        /// <summary>
        /// Erstellt eine Instanz der <c>SddlItem</c> Klasse im Textmodus.
        /// </summary>
        /// <param name="sddl">vorhandene Sddl-Notation</param>
        /// <returns>Instanz</returns>
        public static SddlItem CreateSddlMode(string sddl)
        {
            return new SddlItem(sddl);
        }
        /// <summary>
        /// Erstellt eine Instanz der <c>SddlItem</c> Klasse.
        /// </summary>
        /// <returns>Instanz</returns>
        public static SddlItem CreateDaclMode()
        {
            return new SddlItem();
        }

        /// <summary>
        /// Erstellt eine neue Instanz der <c>SddlItem</c> Klasse.
        /// </summary>
        private SddlItem()
        {
            // Not a container and not directory-object; 16 is only the starting capacity.
            _dacl = new DiscretionaryAcl(false, false, 16);
            _sddlTextMode = false;
        }

        /// <summary>
        /// Erstellt eine neue Instanz der <c>SddlItem</c> Klasse mit einer vorhandenen Sddl.
        /// </summary>
        /// <param name="sddl">vorhandene Sddl-Notation</param>
        private SddlItem(string sddl)
        {
            // The string is kept as is and not checked; bad SDDL shows up only when SddlAces
            // parses it.
            _sddl = sddl;
            _sddlTextMode = true;
        }

        /// <summary>
        /// Ermittelt die Sddl-Notation 
        /// </summary>
        public string Sddl
        {
            get
            {
                if (_sddlTextMode)
                    return _sddl;
                return DaclToSddl();
            }
        }

        /// <summary>
        /// Ermittelt die einzelnen Sddl-Einträge
        /// </summary>
        public IEnumerable<SddlAce> SddlAces
        {
            get { return SddlParser.Parse(Sddl); }
        }

        /// <summary>
        /// Erstellt ein neues Recht-Flag für einen Benutzer
        /// </summary>
        /// <param name="sid">SecurityIdentifier</param>
        public void AddAccess(SecurityIdentifier sid)
        {
            if (_sddlTextMode)
                throw new InvalidOperationException("Im Textmodus kann kein Element hinzugefügt werden!");
            // Only allow-ACEs with GenericExecute and no inheritance are written, which gives
            // listen right without delegation.
            _dacl.AddAccess(AccessControlType.Allow, sid, GenericExecute, InheritanceFlags.None, PropagationFlags.None);
        }

        /// <summary>
        /// Erstellt ein neues Recht-Flag für einen Benutzer
        /// </summary>
        /// <param name="accountName">Benutzername für den das Recht vergeben werden soll</param>
        public void AddAccess(string accountName)
        {
            AddAccess(CreateSid(accountName));
        }
        /// <summary>
        /// Erstellt ein neues Recht-Flag für einen WellKnownSid
        /// </summary>
        /// <param name="wellKnownSid">WellKnownSid</param>
        public void AddAccess(WellKnownSidType wellKnownSid)
        {
            AddAccess(CreateSid(wellKnownSid));
        }

        /// <summary>
        /// Erstellt aus dem <c>DiscretionaryAcl</c> eine Sddl-Notation.
        /// </summary>
        /// <returns>Sddl</returns>
        private string DaclToSddl()
        {
            // Owner and group are null and marked defaulted, and GetSddlForm takes only the access
            // section, so the result is a bare "D:" DACL string.
            var securityDescriptor = new CommonSecurityDescriptor(false, false,
                ControlFlags.DiscretionaryAclPresent | ControlFlags.OwnerDefaulted | ControlFlags.GroupDefaulted,
                null, null, null, _dacl);

            return securityDescriptor.GetSddlForm(AccessControlSections.Access);
        }

        /// <summary>
        /// Erstellt aus den Sid eine NTAccount-Sddl
        /// </summary>
        /// <param name="accountName">Accountname</param>
        /// <returns>Account-Sddl</returns>
        private static SecurityIdentifier CreateSid(string accountName)
        {
            return (SecurityIdentifier)new NTAccount(accountName).Translate(typeof(SecurityIdentifier));
        }

        private static SecurityIdentifier CreateSid(WellKnownSidType wellKnownSid)
        {
            return new SecurityIdentifier(wellKnownSid, null);
        }
    }
}
