/*
 * Sends each formatted trace entry as one ASCII UDP datagram to a configured host and port. The
 * destination and port come from the constructor or setters, or are read once from the
 * "destination" and "port" configuration attributes. GetSupportedAttributes adds those two names
 * to the base list. WriteMessage connects the UdpClient whenever it is not yet connected, renders
 * the entry through the pattern writer into a string, and sends it. Failures in connecting and
 * sending are not thrown to the caller but written to the Windows event log under the source
 * "Renlarex.Tracing".
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Security.Permissions;
using System.Text;

namespace Renlarex.Core.Diagnostics
{
    [HostProtection(SecurityAction.LinkDemand, Synchronization = true)]
    public class UdpPatternTraceListener : PatternTraceListener
    {
        private const string DestinationAttributeName = "destination";
        private const string PortAttributeName = "port";
        /// <summary>
        /// These names are appended to the base class's attribute names.
        /// </summary>
        private static readonly string[] SupportedAttributes = {DestinationAttributeName, PortAttributeName};

        /// <summary>
        /// Each flag marks that its field holds the final value, so the attribute is read only
        /// until a lookup or setter has succeeded.
        /// </summary>
        private bool _portInitialized;
        private int _port;

        private bool _destinationInitialized;
        private string _destination;

        private readonly object _lockObject = new object();
        private readonly UdpClient _udpSender;
        
        private bool _disposed;

        public UdpPatternTraceListener() : this(string.Empty)
        {
        }

        public UdpPatternTraceListener(string name) : base(name)
        {
            _udpSender = new UdpClient();
        }

        public UdpPatternTraceListener(string name, int port, string destinationIpOrHostName) : base(name)
        {
            _udpSender = new UdpClient();
            Port = port;
            Destination = destinationIpOrHostName;
        }

        protected override string[] GetSupportedAttributes()
        {
            var attributes = base.GetSupportedAttributes();

            // Example: if the base returns two names, the array grows to four, with "destination"
            // and "port" at index 2 and 3.
            if ( attributes == null )
            {
                return SupportedAttributes;
            }
            var length = attributes.Length;
            Array.Resize(ref attributes, length + SupportedAttributes.Length);

            for (var i = 0; i < SupportedAttributes.Length; i++)
            {
                attributes[length + i] = SupportedAttributes[i];
            }
            return attributes;
        }



        public string Destination
        {
            get
            {
                lock (_lockObject)
                {
                    if (!_destinationInitialized)
                    {
                        // A missing attribute leaves the destination null but still marks it read,
                        // so Connect reports the missing address on every write.
                        if (Attributes.ContainsKey(DestinationAttributeName))
                        {
                            _destination = Attributes[DestinationAttributeName];
                        }
                        _destinationInitialized = true;
                    }
                }
                return _destination;
            }
            set
            {
                // Null is rejected, but an empty string is accepted and later makes Connect fail.
                if (value == null)
                {
                    throw new ArgumentNullException("value");
                }
                lock (_lockObject)
                {
                    _destination = value;
                    _destinationInitialized = true;
                }
            }
        }

        public int Port
        {
            get
            {
                lock (_lockObject)
                {
                    if (!_portInitialized)
                    {
                        if (Attributes.ContainsKey(PortAttributeName))
                        {
                            // A non-numeric value throws FormatException before the flag is set,
                            // so the parse is retried on each write, and Connect catches and logs
                            // the error.
                            _port = int.Parse(Attributes[PortAttributeName]);
                        }
                        _portInitialized = true;
                    }
                }
                return _port;
            }
            set
            {
                lock (_lockObject)
                {
                    _port = value;
                    _portInitialized = true;
                }
            }
        }

        private bool Connect()
        {
            try
            {
                // Once connected, later writes skip address resolution.
                if ( _udpSender.Client.Connected )
                {
                    return true;
                }
                // Reading the Port and Destination properties here loads the attribute values
                // first, so the direct _destination and _port reads below see them.
                if ( Port == 0 )
                {
                    throw new Exception("Port number not set.");
                }
                if (string.IsNullOrEmpty(Destination))
                {
                    throw new Exception("Destination address not set.");
                }
                IPAddress address; // from string, ipv4 or ipv6
                if (!IPAddress.TryParse(_destination, out address))
                {
                    // from hostname
                    address = Dns.GetHostAddresses(_destination)[0];
                }
                // A new UdpClient's socket is IPv4, so an IPv6 destination replaces it with a
                // socket of the matching family.
                if (address.AddressFamily != _udpSender.Client.AddressFamily)
                {
                    _udpSender.Client.Close();
                    _udpSender.Client = new Socket(address.AddressFamily, SocketType.Dgram, ProtocolType.Udp);
                }
                if (address.AddressFamily == AddressFamily.InterNetwork)
                {
                    // Broadcast is enabled so an IPv4 broadcast address can be used as the
                    // destination.
                    _udpSender.EnableBroadcast = true;
                    _udpSender.DontFragment = true; //avoid packet segmentation since we want to receive all packet at once
                }
                _udpSender.Connect(address, _port);
                return true;
            }
            catch (Exception e)
            {
                // The entry is dropped and false is returned; the next write tries to connect
                // again.
                LogEvent(e.Message, e.StackTrace);
            }
            return false;
        }

        private void Send(string traceMessage)
        {
            try
            {
                // ASCII maps each character to one byte and turns non-ASCII characters into '?'.
                var bytes = Encoding.ASCII.GetBytes(traceMessage);
                _udpSender.Send(bytes, bytes.Length);
            }
            catch (SocketException soex)
            {
                // message too long, send truncated packet again
                if (soex.ErrorCode == (int)SocketError.MessageSize)
                {
                    // After a resend of the truncated text, the error is still logged.
                    Send(TruncateMessage(traceMessage));
                }
                LogEvent(soex.Message + " ErrorCode: " + soex.ErrorCode, soex.StackTrace);
            }
            catch (Exception e)
            {
                LogEvent(e.Message, e.StackTrace);
            }
        }

        protected override void WriteMessage(LogInfoProvider info, PatternMessageWriter writer)
        {
            if (!Connect())
            {
                return;
            }

            var message = new StringBuilder();
            // The whole entry is rendered into one string first so it can go out as a single
            // datagram.
            using (var messageWriter = new StringWriter(message))
            {
                writer.Write(info, messageWriter.Write);
            }
            Send(message.ToString());
        }

        private static string TruncateMessage(string message)
        {
            // Keeps the first 512 characters, which under ASCII is a 512-byte datagram.
            return message.Substring(0, 512);
        }

        private static void LogEvent(string msg, string stack)
        {
            // All listener errors use event id 10001.
            EventLog.WriteEntry("Renlarex.Tracing", "PatternUdpTraceListener Error: " + msg + "\n\n" + stack, EventLogEntryType.Error, 10001, 0);
        }

        protected override void Dispose(bool disposing)
        {
            if (!_disposed)
            {
                try
                {
                    // The client is closed only while connected, and the base dispose runs even if
                    // closing throws.
                    if (disposing && _udpSender != null && _udpSender.Client.Connected)
                    {
                        _udpSender.Close();
                    }
                }
                finally
                {
                    base.Dispose(disposing);
                }
                _disposed = true;
            }
        }

        public override void Write(string message)
        {
            // Output goes only through WriteMessage, so raw text writes are rejected.
            throw new NotSupportedException();
        }

        public override void WriteLine(string message)
        {
            throw new NotSupportedException();
        }
    }
}
