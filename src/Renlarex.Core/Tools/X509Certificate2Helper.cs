/*
 * Finds, installs and removes X.509 certificates in the Windows certificate stores, mostly the
 * local machine's personal store. Each lookup opens a store read-only, queries its Certificates
 * collection and closes the store again. The extension methods IsIssuedBy, IsForHostName,
 * IsSslCertificate and IsValidSignatureAlgorithm supply the filters. A null signatureAlgorithmOid
 * always means the signature algorithm is not checked. InstallSslCertificate loads a file, checks
 * it with IsSslCertificate, stores it through WriteToStore and returns its thumbprint.
 */
using System.Collections.Generic;
using System.Linq;
using System.Security.Cryptography.X509Certificates;

namespace Renlarex.Core.Tools
{
    public static class X509Certificate2Helper
    {
        public static IEnumerable<X509Certificate2> TryGetIssuedCertificate(string name, string issuerName)
        {
            return TryGetIssuedCertificate(name, issuerName, null);
        }

        public static IEnumerable<X509Certificate2> TryGetIssuedCertificate(string name, string issuerName, string signatureAlgorithmOid)
        {
            var store = new X509Store(StoreName.My, StoreLocation.LocalMachine);
            store.Open(OpenFlags.ReadOnly);
            // The query is lazy: the filters run when the caller enumerates the result, and again
            // on each later enumeration, against the collection fetched before Close.
            var result = store.Certificates.Cast<X509Certificate2>().Where(certificate => certificate.IsIssuedBy(issuerName)
                                                                                           && certificate.IsForHostName(name)
                                                                                           && (signatureAlgorithmOid == null || certificate.IsValidSignatureAlgorithm(signatureAlgorithmOid)));
            store.Close();
            return result;
        }

        public static X509Certificate2 TryGetIssuedSslCertificate(string name, string issuerName)
        {
            return TryGetIssuedSslCertificate(name, issuerName, null);
        }

        /// <summary>
        /// Returns null when nothing matches; among several matches, the first one in store order
        /// wins.
        /// </summary>
        public static X509Certificate2 TryGetIssuedSslCertificate(string name, string issuerName, string signatureAlgorithmOid)
        {
            return FindSslCertificates(signatureAlgorithmOid)
                .FirstOrDefault(
                    certificate => certificate.IsIssuedBy(issuerName)
                                   && certificate.IsForHostName(name));
        }

        public static IEnumerable<X509Certificate2> FindSslCertificates()
        {
            return FindSslCertificates(null);
        }

        public static IEnumerable<X509Certificate2> FindSslCertificates(string signatureAlgorithmOid)
        {
            var store = new X509Store(StoreName.My, StoreLocation.LocalMachine);
            store.Open(OpenFlags.ReadOnly);
            // Deferred in the same way as TryGetIssuedCertificate: nothing is filtered until the
            // caller enumerates.
            var result = store.Certificates.Cast<X509Certificate2>()
                .Where(certificate => certificate.IsSslCertificate()
                                       && (signatureAlgorithmOid == null || certificate.IsValidSignatureAlgorithm(signatureAlgorithmOid)));
            store.Close();
            return result;
        }

        public static bool IsIssuedBy(this X509Certificate2 certificate, string issuer)
        {
            // Compares against the issuer's simple name (forIssuer is true) rather than the
            // subject's, ignoring case.
            return string.Equals(issuer, certificate.GetNameInfo(X509NameType.SimpleName, true), System.StringComparison.InvariantCultureIgnoreCase);
        }

        public static bool IsSslCertificate(this X509Certificate2 certificate)
        {
            // True only when some enhanced key usage extension lists the fixed OID value and the
            // certificate also carries a private key, so a certificate loaded without its key
            // fails.
            return certificate.Extensions.OfType<X509EnhancedKeyUsageExtension>()
                .Any(enhancedKeyUsage => enhancedKeyUsage.EnhancedKeyUsages.Cast<System.Security.Cryptography.Oid>()
                    .Any(oid => oid.Value == "1.3.6.1.5.5.7.3.1"))
                   && certificate.HasPrivateKey;
        }

        public static bool IsValidSignatureAlgorithm(this X509Certificate2 certificate, string signatureAlgorithmOid)
        {
            // The Oid constructor accepts either a dotted value or a known friendly name, so both
            // forms are compared by the resolved dotted value.
            return certificate.SignatureAlgorithm.Value == new System.Security.Cryptography.Oid(signatureAlgorithmOid).Value;
        }

        /// <summary>
        /// Exact, case-insensitive comparison against the subject DNS name, then the DNS name from
        /// the alternative-name extension, then the simple name. The first hit returns true, and
        /// wildcard patterns are not expanded.
        /// </summary>
        public static bool IsForHostName(this X509Certificate2 certificate, string hostName)
        {
            if (string.Compare(certificate.GetNameInfo(X509NameType.DnsName, false), hostName, System.StringComparison.OrdinalIgnoreCase) == 0)
            {
                return true;
            }

            if (string.Compare(certificate.GetNameInfo(X509NameType.DnsFromAlternativeName, false), hostName, System.StringComparison.OrdinalIgnoreCase) == 0)
            {
                return true;
            }

            if (string.Compare(certificate.GetNameInfo(X509NameType.SimpleName, false), hostName, System.StringComparison.OrdinalIgnoreCase) == 0)
            {
                return true;
            }
            return false;
        }

        public static void WriteToStore(StoreName storeName, StoreLocation storeLocation, X509Certificate2 certificate)
        {
            var store = new X509Store(storeName, storeLocation);
            // Opened ReadWrite because Add, like Remove below, changes the store.
            store.Open(OpenFlags.ReadWrite);
            store.Add(certificate);
            store.Close();
        }

        public static void RemoveFromStore(StoreName storeName, StoreLocation storeLocation, X509Certificate2 certificate)
        {
            var store = new X509Store(storeName, storeLocation);
            store.Open(OpenFlags.ReadWrite);
            store.Remove(certificate);
            store.Close();
        }

        public static bool CertificateExistsInRoot(X509FindType findType, object value)
        {
            return CertificateExistsInRoot(findType, value, null);
        }

        public static bool CertificateExistsInRoot(X509FindType findType, object value, string signatureAlgorithmOid)
        {
            var store = new X509Store(StoreName.Root, StoreLocation.LocalMachine);
            store.Open(OpenFlags.ReadOnly);
            // validOnly is true, so certificates that fail validation are not counted.
            var found = store.Certificates.Find(findType, value, true);
            store.Close();

            if (signatureAlgorithmOid == null)
            {
                return found.Count > 0;
            }

            return found.Cast<X509Certificate2>().Any(certificate => certificate.IsValidSignatureAlgorithm(signatureAlgorithmOid));
        }

        public static X509Certificate2 TryGetCertificate(X509FindType findType, object value)
        {
            return TryGetCertificate(findType, value, null);
        }

        public static X509Certificate2 TryGetCertificate(X509FindType findType, object value, string signatureAlgorithmOid)
        {
            var store = new X509Store(StoreName.My, StoreLocation.LocalMachine);
            store.Open(OpenFlags.ReadOnly);

            // Returns the first valid match whose signature algorithm fits, or null when there is
            // none.
            var result = store.Certificates.Find(findType, value, true)
                .Cast<X509Certificate2>()
                .FirstOrDefault(certificate => signatureAlgorithmOid == null || certificate.IsValidSignatureAlgorithm(signatureAlgorithmOid));
            store.Close();
            return result;
        }

        public static string InstallSslCertificate(string filename)
        {
            // An empty name also throws ArgumentNullException, not only null.
            if (string.IsNullOrEmpty(filename))
            {
                throw new System.ArgumentNullException("filename");
            }
            // No password is supplied. MachineKeySet with PersistKeySet puts any private key in
            // the machine key store and keeps it there after this object is gone.
            var certificate = new X509Certificate2(filename, (string)null, X509KeyStorageFlags.MachineKeySet | X509KeyStorageFlags.PersistKeySet);
            // Rejects a certificate that lacks the required usage or a private key before anything
            // is written to the store.
            if (!certificate.IsSslCertificate())
            {
                throw new System.ArgumentException("Das Zertifikat ist kein SSL Zertifikat.");
            }

            WriteToStore(StoreName.My, StoreLocation.LocalMachine, certificate);

            // The thumbprint identifies the installed certificate, for example for
            // TryGetCertificate with X509FindType.FindByThumbprint.
            return certificate.Thumbprint;
        }
    }
}
