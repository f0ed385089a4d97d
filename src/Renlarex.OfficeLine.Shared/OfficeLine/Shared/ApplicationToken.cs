/*
 * Defines a fixed set of application tokens, each pairing a name with a licence product code and a
 * demo product code. Each static token is created through Register, which stores it in a registry
 * keyed by name that ignores case. FromName looks a name up there and hands out a fresh copy.
 * Equality and hashing rest only on the name, so copies, registered tokens and names differing
 * only in case compare equal, while product codes play no part.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Licensing;

namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Names one application of the suite and the licence product codes it is read with. Tokens
    /// compare by name, ignoring case; the annotations are carried along but not compared.
    /// </summary>
    [Serializable]
    public class ApplicationToken : IEquatable<ApplicationToken>
    {
        #region private fields

        /// <summary>
        /// Must stay declared above the token fields, because static initializers run in textual
        /// order and Register would otherwise add to a null dictionary. Keys ignore case, so
        /// "system" and "System" find the same entry.
        /// </summary>
        private static readonly Dictionary<string, ApplicationToken> _tokens = new Dictionary<string, ApplicationToken>(StringComparer.OrdinalIgnoreCase);

        private readonly string _name;
        private readonly int _productCode;
        /// <summary>
        /// Zero in both codes for BI25Admin and Zeitwirtschaft; BI20Admin and Mobile carry the same
        /// value here as in the product code.
        /// </summary>
        private readonly int _productCodeDemo;
        /// <summary>
        /// The only mutable field; copies made by FromName leave it null, so each caller sets its
        /// own annotations.
        /// </summary>
        private ApplicationTokenAnnotationsInfo _annotationsInfo;

        #endregion

        #region tokens

        /// <summary>
        /// Register throws on a name already in the registry (Dictionary.Add), even one differing
        /// only in case, so each name may appear once in this list.
        /// </summary>
        public static readonly ApplicationToken System = Register("System", LicenseProductCode.OLSystem, LicenseProductCode.OLSystemDemo);
        public static readonly ApplicationToken Rewe = Register("Rewe", LicenseProductCode.OLRewe, LicenseProductCode.OLReweDemo);
        public static readonly ApplicationToken Abf = Register("Abf", LicenseProductCode.OLABF, LicenseProductCode.OLABFDemo);
        public static readonly ApplicationToken Abf2 = Register("Abf2", LicenseProductCode.OLABF2, LicenseProductCode.OLABF2Demo);
        public static readonly ApplicationToken Produktion = Register("Produktion", LicenseProductCode.OLProd, LicenseProductCode.OLProdDemo);
        public static readonly ApplicationToken Produktkonfigurator = Register("Produktkonfigurator", LicenseProductCode.OLProdKonf, LicenseProductCode.OLProdKonfDemo);
        public static readonly ApplicationToken BDE = Register("BDE", LicenseProductCode.OLBDE, LicenseProductCode.OLBDEDemo);
        public static readonly ApplicationToken ReadOnlyClient = Register("ReadOnlyClient", LicenseProductCode.OLReadOnlyClient, LicenseProductCode.OLReadOnlyClientDemo);
        public static readonly ApplicationToken WebClient = Register("WebClient", LicenseProductCode.OLWebClient, LicenseProductCode.OLWebClientDemo);
        public static readonly ApplicationToken FullClient = Register("FullClient", LicenseProductCode.OLFullClient, LicenseProductCode.OLFullClientDemo);
        public static readonly ApplicationToken XRM = Register("XRM", LicenseProductCode.OLxRM, LicenseProductCode.OLxRMDemo);
        public static readonly ApplicationToken XRMBasic = Register("XRMBasic", LicenseProductCode.OLxRMBasic, LicenseProductCode.OLxRMBasicDemo);
        public static readonly ApplicationToken XRMProfessional = Register("XRMProfessional", LicenseProductCode.OLxRMProfessional, LicenseProductCode.OLxRMProfessionalDemo);
        public static readonly ApplicationToken XRMEnterprise = Register("XRMEnterprise", LicenseProductCode.OLxRMEnterprise, LicenseProductCode.OLxRMEnterpriseDemo);
        public static readonly ApplicationToken AufgabenCenter = Register("AufgabenCenter", LicenseProductCode.OLAufgabenCenter, LicenseProductCode.OLAufgabenCenterDemo);
        public static readonly ApplicationToken Workflow = Register("Workflow", LicenseProductCode.OLWorkflow, LicenseProductCode.OLWorkflowDemo);
        public static readonly ApplicationToken BI = Register("BI", LicenseProductCode.OLBI, LicenseProductCode.OLBIDemo);
        /// <summary>
        /// BI, BI20 and BI25 share both product codes yet differ by name, so they are unequal
        /// tokens that match the same licence items.
        /// </summary>
        public static readonly ApplicationToken BI20 = Register("BI20", LicenseProductCode.OLBI, LicenseProductCode.OLBIDemo);
        public static readonly ApplicationToken BI25 = Register("BI25", LicenseProductCode.OLBI, LicenseProductCode.OLBIDemo);
        /// <summary>
        /// Read on the business intelligence product line (see LicensePolicy), which has no demo code.
        /// </summary>
        public static readonly ApplicationToken BI20Admin = Register("BI20Admin", LicenseProductCode.BIOfficeLine, LicenseProductCode.BIOfficeLine);
        /// <summary>
        /// No product code of its own is known; no licence item matches it.
        /// </summary>
        public static readonly ApplicationToken BI25Admin = Register("BI25Admin", 0, 0);
        public static readonly ApplicationToken ApplicationServer = Register("ApplicationServer", LicenseProductCode.OLAppServer, LicenseProductCode.OLAppServerDemo);
        public static readonly ApplicationToken DMS = Register("DMS", LicenseProductCode.DMS, LicenseProductCode.DMSDemo);
        public static readonly ApplicationToken DMSExtern = Register("DMSExtern", LicenseProductCode.DMSExtern, LicenseProductCode.DMSExternDemo);
        public static readonly ApplicationToken AppDesigner = Register("AppDesigner", LicenseProductCode.AppDesigner, LicenseProductCode.AppDesignerDemo);
        public static readonly ApplicationToken AddOn = Register("AddOn", LicenseProductCode.OL3RdParty, LicenseProductCode.OL3RdPartyDemo);
        public static readonly ApplicationToken Integration = Register("Integration", LicenseProductCode.OLIntegration, LicenseProductCode.OLIntegrationDemo);
        /// <summary>
        /// Read on the mobile product line (see LicensePolicy), which has no demo code.
        /// </summary>
        public static readonly ApplicationToken Mobile = Register("Mobile", LicenseProductCode.OLMobile, LicenseProductCode.OLMobile);
        /// <summary>
        /// Has no licence item of its own; LicensePolicy derives it from the System licence.
        /// </summary>
        public static readonly ApplicationToken Zeitwirtschaft = Register("Zeitwirtschaft", 0, 0);
        /// <summary>
        /// Stands for "no application" on a licence built without a token; it matches no item.
        /// </summary>
        public static readonly ApplicationToken InvalidToken = new ApplicationToken("InvalidToken", 0, 0);

        #endregion

        #region ctors

        /// <summary>
        /// Private, so tokens arise only from Register, FromName or the InvalidToken field.
        /// </summary>
        private ApplicationToken(string name, int productCode, int productCodeDemo)
        {
            _name = name;
            _productCode = productCode;
            _productCodeDemo = productCodeDemo;
        }

        private static ApplicationToken Register(string name, LicenseProductCode productCode, LicenseProductCode productCodeDemo)
        {
            // Casts the enum members to their integer values so both overloads store plain ints.
            return Register(name, (int)productCode, (int)productCodeDemo);
        }

        private static ApplicationToken Register(string name, int productCode, int productCodeDemo)
        {
            var token = new ApplicationToken(name, productCode, productCodeDemo);
            // Registration is what makes a name findable by FromName; InvalidToken skips it, so
            // FromName("InvalidToken") returns null.
            _tokens.Add(name, token);
            return token;
        }

        #endregion

        #region properties

        public string Name
        {
            get { return _name; }
        }

        /// <summary>
        /// The name data-source application lists are matched against.
        /// </summary>
        public string BaseName
        {
            // Returns the same value as Name.
            get { return _name; }
        }

        public int ProductCode
        {
            get { return _productCode; }
        }

        public int ProductCodeDemo
        {
            get { return _productCodeDemo; }
        }

        public ApplicationTokenAnnotationsInfo AnnotationsInfo
        {
            get { return _annotationsInfo; }
            set { _annotationsInfo = value; }
        }

        #endregion

        #region methods

        /// <summary>
        /// Returns a new token for a known application name (case is ignored), so annotations set on
        /// it stay with the caller; null for an unknown or empty name.
        /// </summary>
        public static ApplicationToken FromName(string name)
        {
            ApplicationToken token;
            // The empty check comes first because Dictionary.TryGetValue throws on a null key.
            if (string.IsNullOrEmpty(name) || !_tokens.TryGetValue(name, out token))
            {
                return null;
            }

            // Copies name and codes but not AnnotationsInfo. The copy is a distinct reference, and
            // the class defines no == operator, so == against a static token is false; compare
            // with Equals.
            return new ApplicationToken(token._name, token._productCode, token._productCodeDemo);
        }

        public bool Equals(ApplicationToken other)
        {
            if (ReferenceEquals(other, null))
                return false;

            // Example: a token named "xrm" equals XRM, while BI and BI20 differ even though their
            // codes are equal.
            return string.Equals(_name, other._name, StringComparison.OrdinalIgnoreCase);
        }

        public override bool Equals(object obj)
        {
            // A null or non-token object becomes null through the as cast and so yields false.
            return Equals(obj as ApplicationToken);
        }

        public override int GetHashCode()
        {
            // Uses the same case-ignoring comparer as Equals, so equal tokens hash alike and can
            // serve as dictionary keys.
            return StringComparer.OrdinalIgnoreCase.GetHashCode(_name);
        }

        public override string ToString()
        {
            // Gives the name as registered, in its original case, not the case the caller passed
            // to FromName.
            return _name;
        }

        #endregion
    }
}
