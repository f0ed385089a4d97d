/*
 * Checks VAT identification numbers against the Austrian tax authority's SOAP services through
 * WCF. LoginAT opens a session with participant id, user id, PIN and HerstellerId and stores the
 * returned id in SessionId. The CheckUidAT overloads send each query with that id, and LogoutAT
 * ends the session, so LoginAT must succeed first. Each call builds a fresh client over an HTTPS
 * binding whose endpoint identity comes from a certificate file loaded once per instance.
 * Timeouts, SOAP faults and communication errors become German error text, are logged as warnings
 * and reach the caller as return values, and the client is aborted instead of closed.
 */
using System;
using System.IO;
using System.Security.Cryptography.X509Certificates;
using System.ServiceModel.Channels;
using System.ServiceModel;
using System.Xml;
using Renlarex.OfficeLine.Shared.uidAbfrage;
using Renlarex.OfficeLine.Shared.uidSession;
using Renlarex.Settings.OfficeLine;

namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// An instance serves one session: TeilnehmerId and BenutzerId are fixed at construction and
    /// sent with every call, while SessionId is written by LoginAT and read by the query and logout
    /// calls.
    /// </summary>
    public class UStIdPruefungenAT
    {
        public UStIdPruefungenAT(string teilnehmerId, string benutzerId)
        {
            TeilnehmerId = teilnehmerId;
            BenutzerId = benutzerId;
            // Starts as a fixed value; a caller can replace it through the setter before LoginAT,
            // which sends it with the login request.
            HerstellerId = "HERSTELLER_ID_PLACEHOLDER";
        }

        public string TeilnehmerId { get; private set; }

        public string BenutzerId { get; private set; }

        /// <summary>
        /// The public setter lets a caller supply a session id without LoginAT; CheckUidAT and
        /// LogoutAT send whatever value it holds, null included.
        /// </summary>
        public string SessionId { get; set; }

        public string HerstellerId { get; set; }


        public bool LoginAT(string pin, out string returnErrorText)
        {
            returnErrorText = "";
            // The client is created outside the try, so a missing or unreadable certificate file
            // throws out of LoginAT instead of becoming error text.
            sessionServicePortClient client = CreateSessionClient();
            try
            {
                int returnCode;
                // SessionId is assigned even when returnCode is nonzero, so a failed login
                // replaces any earlier session id with what the service returned.
                SessionId = client.login(TeilnehmerId, BenutzerId, pin, HerstellerId, out returnCode, out returnErrorText);
                // Close comes before the return code is checked so the channel is released on both
                // outcomes; a timeout or communication error raised by Close itself lands in the
                // catch blocks below.
                client.Close();
                if (returnCode == 0)    // OK
                {
                    return true;
                }
                returnErrorText = "Das Login ist fehlgeschlagen. Details: " + returnErrorText;
                
                Logger.LogWarning(returnErrorText);
                return false;
            }
            catch (TimeoutException ex)
            {
                returnErrorText = "Das Login ist fehlgeschlagen. Details: " + ex.Message;
                Logger.LogWarning(returnErrorText);
                // Abort, not Close, because a WCF channel that failed cannot be shut down
                // gracefully and Close could throw again.
                client.Abort();
            }
            catch (FaultException ex)
            {
                // Prefers the fault's detail text and falls back to its Reason; if both are empty
                // the message ends after the first sentence, with no Details line.
                string detail = GetDetailMessageFromFault(ex);
                if (detail.Length == 0)
                {
                    detail = ex.Reason.ToString();
                }
                returnErrorText = "Das Login ist fehlgeschlagen." + (detail.Length > 0 ? Environment.NewLine + "Details: " + detail : "");
                Logger.LogWarning(returnErrorText);
                client.Abort();
            }
            catch (CommunicationException ex)
            {
                returnErrorText = "Das Login ist fehlgeschlagen. Details: " + ex.Message;
                Logger.LogWarning(returnErrorText);
                client.Abort();
            }

            // Reached only after one of the three caught exception kinds; any other exception
            // propagates to the caller.
            return false;
        }

        /// <summary>
        /// Reports nothing to the caller: a nonzero code and the caught exceptions are only logged,
        /// and SessionId keeps its value afterwards.
        /// </summary>
        public void LogoutAT()
        {
            sessionServicePortClient client = CreateSessionClient();
            try
            {
                string returnErrorText;
                int returnCode = client.logout(TeilnehmerId, BenutzerId, SessionId, out returnErrorText);
                if (returnCode != 0)
                {
                    Logger.LogWarning("Logout AT: " + returnErrorText);
                }
                client.Close();
            }
            catch (TimeoutException ex)
            {
                Logger.LogWarning("Logout AT: " + ex.Message);
                client.Abort();
            }
            catch (FaultException ex)
            {
                Logger.LogWarning("Logout AT: " + ex.Message);
                client.Abort();
            }
            catch (CommunicationException ex)
            {
                Logger.LogWarning("Logout AT: " + ex.Message);
                client.Abort();
            }
        }


        /// <summary>
        /// Queries without address data: all seven address outputs go into one local that is
        /// discarded.
        /// </summary>
        public void CheckUidAT(string sEigeneUStId, string sAngefragteUStId, out int returnCode, out string returnErrorText)
        {
            string ignore = "";
            CheckUidAT(sEigeneUStId, sAngefragteUStId, false, out returnCode, out returnErrorText, out ignore, out ignore, out ignore, out ignore, out ignore, out ignore, out ignore);
        }

        public void CheckUidAT(string sEigeneUStId, string sAngefragteUStId, out int returnCode, out string returnErrorText,
            out string name, out string adresse1, out string adresse2, out string adresse3, out string adresse4, out string adresse5, out string adresse6)
        {
            CheckUidAT(sEigeneUStId, sAngefragteUStId, true, out returnCode, out returnErrorText, out name, out adresse1, out adresse2, out adresse3, out adresse4, out adresse5, out adresse6);

        }

        /// <summary>
        /// returnCode starts at -1 and the name and address outputs at empty text, so after a
        /// caught exception the caller sees -1 with error text and empty fields.
        /// </summary>
        void CheckUidAT(string sEigeneUStId, string sAngefragteUStId, bool bWithAdresse, out int returnCode, out string returnErrorText,
            out string name, out string adresse1, out string adresse2, out string adresse3, out string adresse4, out string adresse5, out string adresse6)
        {
            returnCode = -1;
            name = "";
            adresse1 = "";
            adresse2 = "";
            adresse3 = "";
            adresse4 = "";
            adresse5 = "";
            adresse6 = "";

            uidAbfragePortClient client = CreateAbfrageClient();
            try
            {
                // The level argument is "2" when name and address are wanted and "1" otherwise.
                returnCode = client.uidAbfrage(TeilnehmerId, BenutzerId, SessionId, sEigeneUStId, sAngefragteUStId, bWithAdresse ? "2" : "1",
                    out  returnErrorText,  out  name,  out  adresse1,  out  adresse2,  out  adresse3,  out  adresse4,  out  adresse5,  out  adresse6);
                // If Close throws after a successful query, returnCode keeps the service's value
                // while returnErrorText is replaced by the failure text.
                client.Close();
            }
            catch (TimeoutException ex)
            {
                returnErrorText = "Die Prüfung ist fehlgeschlagen. Details: " + ex.Message;
                Logger.LogWarning(returnErrorText);
                client.Abort();
            }
            catch (FaultException ex)
            {
                string detail = GetDetailMessageFromFault(ex);
                if (detail.Length == 0)
                {
                    detail = ex.Reason.ToString();
                }
                returnErrorText = "Die Prüfung ist fehlgeschlagen." + (detail.Length > 0 ? Environment.NewLine + "Details: " + detail : "");
                Logger.LogWarning(returnErrorText);
                client.Abort();
            }
            catch (CommunicationException ex)
            {
                returnErrorText = "Die Prüfung ist fehlgeschlagen. Details: " + ex.Message;
                Logger.LogWarning(returnErrorText);
                client.Abort();
            }
        }

        private sessionServicePortClient CreateSessionClient()
        {
            // Both clients share the binding from GetSessionBinding and an endpoint built by
            // GetEndpoint.
            var sClient = new sessionServicePortClient(GetSessionBinding(), GetEndpoint("https://finanzonline.bmf.gv.at:443/fonws/ws/sessionService"));
            DebugCertificate(sClient.ClientCredentials);
            return sClient;
        }

        private uidAbfragePortClient CreateAbfrageClient()
        {
            var client = new uidAbfragePortClient(GetSessionBinding(), GetEndpoint("https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage"));
            DebugCertificate(client.ClientCredentials);
            return client;
        }

        private void DebugCertificate(System.ServiceModel.Description.ClientCredentials clientCredentials)
        {

            
        }



        /// <summary>
        /// Transport mode means HTTPS with no client credential; the same binding serves both the
        /// session and the query client.
        /// </summary>
        private BasicHttpBinding GetSessionBinding()
        {
            // Lt. https://help.sap.com/viewer/73943e324a4c4b38affcc9617f0930b4/3.1.09/de-DE/e496963c190d180ce10000000a441b6f.html
            // und https://help.sap.com/viewer/104c5fbc4fab4550b978b5a97aab6841/3.2.10/de-DE/6c37df6a190d180ce10000000a441b6f.html
            // ist transport und none OK
            return new BasicHttpBinding()
            {
                Name = "SessionWSIServiceSoapBinding",
                Security = { Mode = BasicHttpSecurityMode.Transport, Transport = { ClientCredentialType = HttpClientCredentialType.None } },
            };
        }

        private EndpointAddress GetEndpoint(string address)
        {
            // The endpoint identity is the certificate from FinanzOnlineCertificate, so creating
            // any client first loads that file.
            return new EndpointAddress(new Uri(address), new X509CertificateEndpointIdentity(FinanzOnlineCertificate));
        }

        private X509Certificate2 _certificate;
        /// <summary>
        /// Loaded on the first client creation and reused for the life of the instance; the
        /// X509Certificate2 constructor throws if the file is missing or unreadable.
        /// </summary>
        private X509Certificate2 FinanzOnlineCertificate
        {
            get
            {
                if (_certificate == null)
                {
                    string certFile = Path.Combine(Renlarex.Settings.OfficeLine.ConfigurationService.CommonSettings.PathShared, "FinanzOnline_Zertifikat.cer");
                    _certificate = new X509Certificate2(certFile);
                }

                return _certificate;
            }
        }

        /// <summary>
        /// Returns the detail element's text content; any exception while reading it yields empty
        /// text, which makes the callers fall back to the fault's Reason.
        /// </summary>
        private string GetDetailMessageFromFault(FaultException faultEx)
        {
            try
            {
                MessageFault mf = faultEx.CreateMessageFault();
                if (mf.HasDetail)
                {
                    using (XmlDictionaryReader reader = mf.GetReaderAtDetailContents())
                    {
                        return reader.ReadContentAsString();
                    }
                }
            }
            catch (Exception ) { }
            return string.Empty;            
        }
    }
}
