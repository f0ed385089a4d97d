/*
 * Creates certificates by running makecert.exe from a fixed directory. Each public method checks
 * the subject and the input files, then fills an argument template with the CA private key file,
 * the CA certificate file and the subject. The tool runs synchronously, and success is judged only
 * from its standard output; any other output becomes an HttpConfigException carrying that text.
 */
using System;
using System.Diagnostics;
using System.IO;

namespace Renlarex.Shared.Web.Configuration
{
    public class X509CertificateBuilderMakeCert
    {
        /// <summary>
        /// Server certificate template: {0} is the CA private key file, {1} the CA certificate and
        /// {2} the subject, quoted after CN=. The flags name the "my" store on localmachine and an
        /// exchange key.
        /// </summary>
        private const string ArgumentsCreateAndWrite = "-iv \"{0}\" -ic \"{1}\" -cy end -a sha256 -len 2048 -pe -n CN=\"{2}\" -eku 1.3.6.1.5.5.7.3.1 -ss my -sr localmachine -sky exchange -sp \"Microsoft RSA SChannel Cryptographic Provider\" -sy 12";
        /// <summary>
        /// Signature certificate template with the same placeholders and store, but with a
        /// signature key type and a fixed expiry instead of the end-entity and provider options.
        /// </summary>
        private const string ArgumentsSignatureCertificate = "-iv \"{0}\" -ic \"{1}\" -a sha256 -len 2048 -pe -n CN=\"{2}\" -e 01/01/2040 -ss my -sr localmachine -sky signature";

        private readonly string _workingDirectory;

        /// <summary>
        /// Erstellt eine Instanz.
        /// </summary>
        /// <param name="workingDirectory">Adresse der MakeCert.exe</param>
        public X509CertificateBuilderMakeCert(string workingDirectory)
        {
            // A blank directory fails at construction; whether makecert.exe exists there is
            // checked only when a certificate is requested.
            if (string.IsNullOrWhiteSpace(workingDirectory)) throw new ArgumentNullException("workingDirectory");
            _workingDirectory = workingDirectory;
        }


        /// <summary>
        /// Erstellt ein SSL-Zertifikat für den Server
        /// </summary>
        /// <param name="subject">Cert-Name</param>
        /// <param name="caCertificateFileName">CA-Cert</param>
        /// <param name="caPvkFileName">CaPvk</param>
        public void CreateAndPublishSslCertificate(string subject, string caCertificateFileName, string caPvkFileName)
        {
            if(string.IsNullOrEmpty(subject)) throw new ArgumentNullException("subject");
            // A double quote in the subject would end the quoted CN value early and let the rest
            // be read as further tool arguments, so it is rejected before formatting.
            if (subject.Contains("\"")) throw new ArgumentException("Der Zertifikatsname enthält ungültige Zeichen", "subject");
            // File checks run before the process starts, so missing inputs give a specific message
            // instead of tool output.
            ValidateFiles(caCertificateFileName, caPvkFileName);
            RunMakeCert(string.Format(ArgumentsCreateAndWrite, caPvkFileName, caCertificateFileName, subject));
        }

        /// <summary>
        /// Erstellt ein Zertifikat zur Client-Authentifizierung
        /// </summary>
        /// <param name="subject">Cert-Name</param>
        /// <param name="caCertificateFileName">CA-Cert</param>
        /// <param name="caPvkFileName">CaPvk</param>
        public void CreateAndPublishSignatureCertificate(string subject, string caCertificateFileName, string caPvkFileName)
        {
            if (string.IsNullOrEmpty(subject)) throw new ArgumentNullException("subject");
            if (subject.Contains("\"")) throw new ArgumentException("Der Zertifikatsname enthält ungültige Zeichen", "subject");
            ValidateFiles(caCertificateFileName, caPvkFileName);

            RunMakeCert(string.Format(ArgumentsSignatureCertificate, caPvkFileName, caCertificateFileName, subject));
        }

        /// <summary>
        /// Ausführung des Prcesses auf dem Server
        /// </summary>
        /// <param name="arguments">Paramter</param>
        private void RunMakeCert(string arguments)
        {
            // UseShellExecute must be false for standard output to be redirected; the window
            // settings only affect how the tool is shown.
            var proc = new Process
                       {
                           StartInfo =
                           {
                               FileName = Path.Combine(_workingDirectory, "makecert.exe"),
                               WindowStyle = ProcessWindowStyle.Hidden,
                               CreateNoWindow = false,
                               WorkingDirectory = _workingDirectory,
                               RedirectStandardOutput = true,
                               UseShellExecute = false,
                               Arguments = arguments
                           }
                       };
            proc.Start();
            // Blocks until the tool exits, then reads all of its output; the exit code is not
            // consulted.
            proc.WaitForExit();
            var output = proc.StandardOutput.ReadToEnd();
            // Only output beginning with "succeeded", in any letter case, counts as success; empty
            // output or an error text throws with that text in the message.
            if (!output.StartsWith("succeeded", StringComparison.OrdinalIgnoreCase))
            {
                throw new HttpConfigException(string.Format("Zertifikat konnte nicht erzeugt werden. Grund: {0}", output));
            }
        }

        /// <summary>
        /// Dateien prüfen.
        /// </summary>
        /// <param name="caCertificateFileName">Cert-Datei</param>
        /// <param name="caPvkFileName">PVK-Datei</param>
        private void ValidateFiles(string caCertificateFileName, string caPvkFileName)
        {
            // Checks run in order and the first failure throws: a missing name raises
            // ArgumentException, then a missing tool, CA certificate or key file raises
            // HttpConfigException.
            if (string.IsNullOrWhiteSpace(caCertificateFileName)) throw new ArgumentException("CaCertificateFileName fehlt");
            if (string.IsNullOrWhiteSpace(caPvkFileName)) throw new ArgumentException("CaPvkFileName fehlt");

            // makecert.exe must be in the working directory because the process is started from
            // there by full path.
            if(!File.Exists(Path.Combine(_workingDirectory, "makecert.exe")))
                throw new HttpConfigException(string.Format("Zertifikat konnte nicht erzeugt werden. Grund: {0}", "makecert.exe ist nicht vorhanden. Pfad: " + _workingDirectory));

            if (!File.Exists(caCertificateFileName))
                throw new HttpConfigException(string.Format("Zertifikat konnte nicht erzeugt werden. Grund: {0}", 
                    "Das CA-Zertifikat ist nicht vorhanden. Datei: " + caCertificateFileName));

            if (!File.Exists(caPvkFileName))
                throw new HttpConfigException(string.Format("Zertifikat konnte nicht erzeugt werden. Grund: {0}",
                    "Die PVK-Datei ist nicht vorhanden. Datei: " + caPvkFileName));
        }
    }
}
