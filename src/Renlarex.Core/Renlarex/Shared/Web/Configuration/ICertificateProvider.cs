namespace Renlarex.Shared.Web.Configuration
{
    using System.Security.Cryptography.X509Certificates; 
    
    /// <summary>
    /// Supplies the SSL certificate; Initialize comes first.
    /// </summary>
    public interface ICertificateProvider
    {
        void Initialize();
        X509Certificate2 GetSslCertificate(bool useLocalHost);
    }
}
