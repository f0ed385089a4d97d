/*
 * Supplies SSL and signing certificates issued by a local CA identified by CaIssuer, and creates
 * them on demand. Initialize installs the CA certificate from the working directory into the
 * machine Root store if a lookup does not find it there. GetSslCertificate and
 * GetSignatureCertificate first make sure the needed certificates exist, creating missing ones
 * with X509CertificateBuilderMakeCert from the CA certificate and private-key files in that
 * directory. They then look the certificates up through X509Certificate2Helper, filtered by
 * SignatureAlgorithmOid. The working directory is the only state, and it must hold both CA files.
 */
using System;
using System.IO;
using System.Linq;
using System.Security.Cryptography.X509Certificates;
using Renlarex.Core.Tools;

namespace Renlarex.Shared.Web.Configuration
{
    public class CertificateProviderForSelfIssuedCa : ICertificateProvider
    {
        /// <summary>
        /// The CaCertificateFileName and CaPvkFileName properties resolve both file names against
        /// the working directory, and the pair is handed to the builder whenever a certificate is
        /// issued.
        /// </summary>
        public const string CaCertificateFileNameFile = "signroot.cer";
        public const string CaPvkFileNameFile = "signroot.pvk";
        /// <summary>
        /// Matched case-insensitively against the issuer simple name of SSL certificates, and used
        /// as the subject name when looking for the CA in the Root store.
        /// </summary>
        public const string CaIssuer = "Sage AS Intranet CA";
        public const string SignatureAlgorithmOid = "1.2.840.113549.1.1.11";

        private readonly string _workingDirectory;

        public CertificateProviderForSelfIssuedCa(string workingDirectory)
        {
            // Whitespace-only paths are rejected with the same exception as null, before the
            // existence check runs.
            if (string.IsNullOrWhiteSpace(workingDirectory))
            {
                throw new ArgumentNullException("workingDirectory");
            }
            if (!Directory.Exists(workingDirectory))
            {
                throw new DirectoryNotFoundException(
                    string.Format("Das Verzeichnis {0} ist nicht vorhanden.", workingDirectory));
            }
            _workingDirectory = workingDirectory;
        }

        public void Initialize()
        {
            EnsureCaCertificate();
        }

        public X509Certificate2 GetSslCertificate(bool useLocalHost)
        {
            // Creation runs before every lookup, so the localhost certificate, and the DNS-name
            // one when configured, is issued on the first call if it is absent.
            EnsureSslCertificate();

            if (useLocalHost)
            {
                return X509Certificate2Helper.TryGetIssuedSslCertificate("localhost", CaIssuer, SignatureAlgorithmOid);
            }

            // With a DNS name configured, that certificate is preferred; if it is not found, the
            // localhost certificate is returned, and the result is null if that lookup also finds
            // nothing.
            X509Certificate2 sslCertificate = null;
            if (HttpConfigEnvironment.HasDnsName)
            {
                sslCertificate = X509Certificate2Helper.TryGetIssuedSslCertificate(HttpConfigEnvironment.DnsName,
                    CaIssuer,
                    SignatureAlgorithmOid);
            }

            return sslCertificate ?? X509Certificate2Helper.TryGetIssuedSslCertificate("localhost",
                        CaIssuer,
                        SignatureAlgorithmOid);
        }

        public X509Certificate2 GetSignatureCertificate(string subjectName, bool createIfNotExists)
        {
            X509Certificate2 signatureCertificate = X509Certificate2Helper.TryGetCertificate(
                X509FindType.FindBySubjectName, subjectName, SignatureAlgorithmOid);

            if (signatureCertificate != null)
            {
                return signatureCertificate;
            }

            // Without the create flag, a missing certificate yields null rather than an error.
            if (!createIfNotExists)
            {
                return null;
            }

            var certMaker = new X509CertificateBuilderMakeCert(_workingDirectory);
            certMaker.CreateAndPublishSignatureCertificate(subjectName,
                CaCertificateFileName,
                CaPvkFileName);
            // The certificate is looked up again after creation so the caller gets the copy from
            // the store; this can still be null if the new certificate is not found.
            return X509Certificate2Helper.TryGetCertificate(X509FindType.FindBySubjectName,
                subjectName,
                SignatureAlgorithmOid);
        }

        private void EnsureCaCertificate()
        {
            if (X509Certificate2Helper.CertificateExistsInRoot(X509FindType.FindBySubjectName,
                CaIssuer,
                SignatureAlgorithmOid))
            {
                return;
            }
            
            // The CA certificate goes into the LocalMachine Root store, which needs write access
            // to that store; if the CA certificate file is missing from the working directory, the
            // X509Certificate2 constructor throws.
            var store = new X509Store(StoreName.Root, StoreLocation.LocalMachine);

            store.Open(OpenFlags.ReadWrite);
            store.Add(new X509Certificate2(CaCertificateFileName));
            store.Close();
        }

        private void EnsureSslCertificate()
        {
            // Keeps only SSL certificates whose issuer simple name equals CaIssuer, ignoring case,
            // so certificates for the same host from other issuers do not count as existing.
            var existing =
                X509Certificate2Helper.FindSslCertificates(SignatureAlgorithmOid)
                    .Where(
                        item =>
                            string.Compare(item.GetNameInfo(X509NameType.SimpleName, true),
                                CaIssuer,
                                StringComparison.OrdinalIgnoreCase) == 0);

            // localhost is always ensured; the DNS name is added only when the environment reports
            // one.
            CreateIfNotExist(existing, "localhost");

            if (HttpConfigEnvironment.HasDnsName)
            {
                CreateIfNotExist(existing, HttpConfigEnvironment.DnsName);
            }
        }

        private void CreateIfNotExist(System.Collections.Generic.IEnumerable<X509Certificate2> existing,
            string subjectName)
        {
            // Compares the subject simple name, not the issuer, ignoring case, so LOCALHOST
            // matches localhost.
            bool certificateExists =
                existing.Any(
                    item =>
                        string.Compare(item.GetNameInfo(X509NameType.SimpleName, false), subjectName,
                            StringComparison.OrdinalIgnoreCase) == 0);

            if (certificateExists)
            {
                return;
            }

            // A new builder is created for each missing certificate, and it signs with the CA
            // files from the working directory.
            var certMaker = new X509CertificateBuilderMakeCert(_workingDirectory);
            certMaker.CreateAndPublishSslCertificate(subjectName,
                CaCertificateFileName,
                CaPvkFileName);
        }


        private string CaCertificateFileName
        {
            get { return Path.Combine(_workingDirectory, CaCertificateFileNameFile); }
        }

        private string CaPvkFileName
        {
            get { return Path.Combine(_workingDirectory, CaPvkFileNameFile); }
        }

    }
}
