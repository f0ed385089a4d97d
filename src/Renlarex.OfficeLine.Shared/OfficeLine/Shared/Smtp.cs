using Renlarex.Core.Tools;
using System;
using System.Collections.Generic;

namespace Renlarex.OfficeLine.Shared
{
    public class SmtpClient : System.Net.Mail.SmtpClient
    {
        #region Konstruktor

        /// <summary>
        /// erstellt eine neue Instanz des <see cref="SmtpClient"/> Klasse.
        /// </summary>
        /// <param name="server">Name des Mail-Servers.</param>
        /// <param name="port">Port auf dem der Mail-Server zu erreichen ist.</param>
        /// <param name="useSmtpOverTls">SMTP über TLS verwenden.</param>
        /// <param name="usesAuthentication">Legt fest, ob der Client für die Authentifizierung gegenüber dem Mail-Server Anmeldeinformationen (Name und Kennwort) verwendet.</param>
        /// <param name="userName">Name (inkl.Domäne) des Benutzer mit dem sich der Client beim Mail-Server anmeldt.</param>
        /// <param name="password">Kennwort des Benutzer mit dem sich der Client beim Mail-Server anmeldt.</param>
        /// <param name="skipCertificateValidation">Legt fest, ob die Zertifikatsprüfung übersprungen werden soll (selbst gesignierte Zertifikate werden zugelassen).</param>
        public SmtpClient(string server, int port, bool useSmtpOverTls, bool usesAuthentication, string userName, string password, bool skipCertificateValidation) : this (server,  port,  useSmtpOverTls,  usesAuthentication,  new SecureCredential(new NamePasswordCredential(userName, password)), skipCertificateValidation)
        {
        }

        System.Net.Security.RemoteCertificateValidationCallback SkipCertValidationCallback = (sender, certificate, chain, errors) =>
        {
            var smtpClient = sender as SmtpClient;
            if (smtpClient != null && smtpClient._skipCertificateValidation)
            {
                return true;
            }
            return errors == System.Net.Security.SslPolicyErrors.None;
        };

        private bool _skipCertificateValidation;


        /// <summary>
        /// Erstellt eine neue Instanz des <see cref="SmtpClient"/> Klasse.
        /// </summary>
        /// <param name="server">Name des Mail-Servers.</param>
        /// <param name="port">Port auf dem der Mail-Server zu erreichen ist.</param>
        /// <param name="useSmtpOverTls">SMTP über TLS verwenden.</param>
        /// <param name="usesAuthentication">Legt fest, ob der Client für die Authentifizierung gegenüber dem Mail-Server Anmeldeinformationen (Name und Kennwort) verwendet.</param>
        /// <param name="credential">Anmeldeinformationen mit denen der Client sich beim Mail-Server anmeldt.</param>
        /// <param name="skipCertificateValidation">Legt fest, ob die Zertifikatsprüfung übersprungen werden soll (selbst gesignierte Zertifikate werden zugelassen).</param>
        /// <exception cref="System.ArgumentNullException">Falls der Argument <paramref name="server" /> <c>null</c> ist.</exception>
        /// <exception cref="System.ArgumentOutOfRangeException">Falls der Argument <paramref name="port" /> negativ oder größer <c>65535</c> ist.</exception>
        public SmtpClient(string server, int port, bool useSmtpOverTls, bool usesAuthentication, SecureCredential credential, bool skipCertificateValidation)
        {
            if (string.IsNullOrEmpty(server)) { throw new ArgumentNullException("server"); }
            if (credential == null) { throw new ArgumentNullException("credential"); }
            if (port < 0 | port > 65535)
            {
                string ex = Renlarex.OfficeLine.Shared.Properties.Resources.ErrorMailPort;
                throw new ArgumentOutOfRangeException("port", port, ex);
            }
            if (usesAuthentication && string.IsNullOrEmpty(credential.Name)) { throw new ArgumentNullException("username"); }
            if (usesAuthentication)
            {
                this.SetCredentials(credential);
            }

            Host = server;
            Port = port;
            Timeout = 1000000;
            EnableSsl = useSmtpOverTls;
            _skipCertificateValidation = skipCertificateValidation;
            if (skipCertificateValidation)
            {
                System.Net.ServicePointManager.ServerCertificateValidationCallback -= SkipCertValidationCallback;
                System.Net.ServicePointManager.ServerCertificateValidationCallback += SkipCertValidationCallback;
            }
        }

        private static System.Security.SecureString StringToSecureString(string s)
        {
            return StringToSecureString(s, true);
        }

        private static System.Security.SecureString StringToSecureString(string s, bool makeReadOnly)
        {
            System.Security.SecureString returnValue = null;
            returnValue = new System.Security.SecureString();
            if ((!string.IsNullOrEmpty(s)))
            {
                foreach (char c in s)
                    returnValue.AppendChar(c);
            }
            if (makeReadOnly)
                returnValue.MakeReadOnly();
            return returnValue;
        }

        #endregion

        #region public Implementations

        /// <summary>
        /// Setzt die Anmeldedaten für den Versand der Email.
        /// </summary>
        /// <param name="credential">Anmeldeinformationen.</param>
        /// <exception cref="System.ArgumentNullException">Falls der Argument <paramref name="credential" /> <c>null</c> ist.</exception>
        public void SetCredentials(SecureCredential credential)
        {
            if (credential == null) { throw new ArgumentNullException("credential"); }
            var cred = new System.Net.NetworkCredential(credential.Name, credential.Password);
            UseDefaultCredentials = false;
            Credentials = cred;
        }

        /// <summary>
        /// Prüft eine Email-Adresse auf grundsätzliche Gültigkeit.
        /// </summary>
        /// <param name="address">Zuprüfende Email-Adresse.</param>
        /// <returns>Ist die Adresse offenbar gültig wird <c>true</c> zurückgegeben, <c>false</c> sonst.</returns>
        public static bool CheckEmailAddress(string address)
        {
            if (string.IsNullOrEmpty(address)) { return false; }

            try
            {
                var ma = new System.Net.Mail.MailAddress(address);
                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Sendet eine Email.
        /// </summary>
        /// <param name="absender">Email-Adresse des Absenders.</param>
        /// <param name="empfaenger">Email-Adresse der Empfänger.</param>
        /// <param name="empfaengerCc">Email-Adresse der CC-Empfänger.</param>
        /// <param name="empfaengerBcc">Email-Adresse der BCC-Empfänger.</param>
        /// <param name="subject">Betreff der Email.</param>
        /// <param name="body">Inhalt der Email.</param>
        /// <param name="isBodyHtml">Ist <c>true</c> wenn der Inhalt HTML ist.</param>
        /// <param name="attachments">Liste der Dateien die der Email anzuhängen sind.</param>
        public void Send(string absender, string empfaenger, string empfaengerCc, string empfaengerBcc, string subject, string body, bool isBodyHtml, List<string> attachments)
        {
            if (string.IsNullOrEmpty(empfaenger) && string.IsNullOrEmpty(empfaengerCc) && string.IsNullOrEmpty(empfaengerBcc)) { throw new ArgumentNullException("Empfänger"); }

            using (MailMessage msg = new MailMessage())
            {
                msg.From = new System.Net.Mail.MailAddress(absender);

                if (!string.IsNullOrEmpty(empfaenger))
                {
                    string[] emailTo = empfaenger.Split(System.Convert.ToChar(";"));
                    for (int emailProEmp = 0; emailProEmp <= emailTo.Length - 1; emailProEmp++)
                    {
                        msg.To.Add(new System.Net.Mail.MailAddress(emailTo[emailProEmp].Trim()));
                    }
                }


                if (!string.IsNullOrEmpty(empfaengerCc))
                {
                    string[] emailCc = empfaengerCc.Split(System.Convert.ToChar(";"));
                    for (int emailProEmp = 0; emailProEmp <= emailCc.Length - 1; emailProEmp++)
                    {
                        msg.CC.Add(new System.Net.Mail.MailAddress(emailCc[emailProEmp].Trim()));
                    }
                }

                if (!string.IsNullOrEmpty(empfaengerBcc))
                {
                    string[] emailBcc = empfaengerBcc.Split(System.Convert.ToChar(";"));
                    for (int emailProEmp = 0; emailProEmp <= emailBcc.Length - 1; emailProEmp++)
                        msg.Bcc.Add(new System.Net.Mail.MailAddress(emailBcc[emailProEmp].Trim()));
                }

                if (attachments != null)
                {
                    foreach (string filename in attachments)
                    { 
                        msg.Attachments.Add(SMTPAttachmentHelpers.CreateAttachment(filename.ToString().Trim(), System.IO.Path.GetFileName(filename.ToString().Trim())));
                    }
                }

                msg.IsBodyHtml = isBodyHtml;
                msg.Subject = subject;
                msg.Body = body;

                try
                {
                    base.Send(msg);

                }
                catch (Exception ex)
                {
                    throw new OfficeLineException(ex.Message);
                }
            }
        }
        #endregion
    }

    public class Principal : NamePasswordCredential
    {
        public Principal(NamePasswordCredential credential) : base(credential.Name, credential.Password)
        {

        }

        public string UserName { get; set; }

        public bool UseDefaultCredential { get; set; }
    }

    public static class NamePasswordCredentialExtentions
    {
        public static bool IsAuthenticated(this NamePasswordCredential credential)
        {
            return credential is Principal;
        }

        public static string GetUserName(this NamePasswordCredential credential)
        {
            if(credential == null) { throw new ArgumentNullException("credential"); }
            string userName = credential.Name;
            var principal = (credential as Principal);
            if (principal != null && !string.IsNullOrEmpty(principal.UserName))
            {
                userName = principal.UserName;
            }
            return userName;
        }


        public static bool UseDefaultCredential(this NamePasswordCredential credential)
        {
            if (credential == null) { throw new ArgumentNullException("credential"); }
            var principal = (credential as Principal);
            return principal != null && principal.UseDefaultCredential;
        }


        public static void SetCredential(this NamePasswordCredential credential, NamePasswordCredential newCredential)
        {
            if(credential == null) { throw new ArgumentNullException("credential"); }
            credential.Name = newCredential.Name;
            credential.Password = newCredential.Password;
        }


    }

}
