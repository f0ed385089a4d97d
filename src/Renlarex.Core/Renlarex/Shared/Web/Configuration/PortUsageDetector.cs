/*
 * Classifies a TCP port by first checking cached HTTP.sys namespace reservations and SSL bindings,
 * then, if neither claims it, trying to bind a socket to it. The shared Current instance fills its
 * caches when the type is first initialized and keeps them until Refresh is called.
 */
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Sockets;

namespace Renlarex.Shared.Web.Configuration
{
    public class PortUsageDetector
    {
        public static PortUsageDetector Current = new PortUsageDetector();

        private IEnumerable<NamespaceReservationItem> _namespaceReservations;
        private IEnumerable<CertificateSslBindingItem> _sslBindings;

        private PortUsageDetector()
        {
            Refresh();
        }

        public void Refresh()
        {
            _namespaceReservations = NamespaceReservation.Query();
            _sslBindings = CertificateSslBinding.Query();
        }

        /// <summary>
        /// Registration wins over socket state: a reserved or SSL-bound port is reported as such
        /// even if nothing is listening on it.
        /// </summary>
        public PostUsageResultType DetectPortUsage(int port)
        {
            var registration = DetectPortRegistration(port);
            if (registration == PostUsageResultType.IsFree)
                return DetectPortInUse(port);
            return registration;
        }

        internal PostUsageResultType DetectPortRegistration(int port)
        {
            // The port comes from parsing each reservation, so a prefix without an explicit port
            // counts as 80 or 443, and an unparseable port as 0.
            if (_namespaceReservations.Any(item => item.GetParsedUrlPrefix().Port == port))
                return PostUsageResultType.IsReserved;
            if (_sslBindings.Any(item => item.Port == port))
                return PostUsageResultType.IsSslBound;

            return PostUsageResultType.IsFree;
        }

        internal PostUsageResultType DetectPortInUse(int port)
        {
            try
            {
                // Constructing TcpClient with a local endpoint binds it, and disposal releases the
                // port right away. Only AddressAlreadyInUse maps to IsInUse; other socket errors
                // give Undetermined, and exceptions that are not SocketException propagate.
                using (var client = new TcpClient(new IPEndPoint(IPAddress.Any, port)))
                {
                    return PostUsageResultType.IsFree;
                }
            }
            catch (SocketException ex)
            {
                if (ex.SocketErrorCode == SocketError.AddressAlreadyInUse)
                    return PostUsageResultType.IsInUse;
            }
            return PostUsageResultType.Undetermined;
        }



        public static int GetPortForHttp(IEnumerable<int> ports)
        {
            // Registrations are checked before the socket test, so a reserved port is accepted
            // but an SSL-bound port is skipped.
            Current.Refresh();
            foreach (var port in ports)
            {
                var result = Current.DetectPortUsage(port);
                if (result == PostUsageResultType.IsFree 
                    || result == PostUsageResultType.IsReserved)
                    return port;
                // else try next port
            }

            // Zero means no candidate was acceptable, which includes an empty sequence.
            return 0;
        }
    }
}
