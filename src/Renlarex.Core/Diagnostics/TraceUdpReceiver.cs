/*
 * Receives UDP datagrams on a local port and raises each one, decoded as ASCII, through
 * DataReceived. Callers set the port, call Connect to bind, and then call Listen, which blocks its
 * thread in a receive loop until Close. Errors in Connect and Listen are first raised as "Error:
 * ..." messages through the same event and then rethrown. Handlers are started with BeginInvoke,
 * so they may run on other threads and not in the order the datagrams arrived.
 */
using System;
using System.Net;
using System.Net.Sockets;
using System.Text;

namespace Renlarex.Core.Diagnostics
{
    /// <summary>
    /// Carries the text of one received datagram or an error message.
    /// </summary>
    public class TraceDataEventArgs : EventArgs
    {
        public TraceDataEventArgs()
        {
        }

        public TraceDataEventArgs(string message)
        {
            Message = message;
        }

        public string Message { get; set; }
    }

    public class TraceUdpReceiver : IDisposable
    {
        public event EventHandler<TraceDataEventArgs> DataReceived;

        private int _port;
        private Socket _socket;
        /// <summary>
        /// Set by Listen and cleared by Close, and Close acts only while it is set.
        /// </summary>
        bool _startSignal;
        bool _disposed;

        #region Constructor

        public TraceUdpReceiver()
        {
        }

        public TraceUdpReceiver(int port)
        {
            _port = port;
        }

        #endregion

        #region Public Properties

        public int Port
        {
            get { return _port; }
            set { _port = value; }
        }

        #endregion

        #region Public Methods

        public void Connect()
        {
            try
            {
                // Get local hostname
                var hostname = Dns.GetHostName();
                var addresses = Dns.GetHostAddresses(hostname);
                // Prefers the host's first IPv4 address; if the host has none, the first address
                // found is used.
                var localAddress = Array.Find(addresses, address => address.AddressFamily == AddressFamily.InterNetwork) ?? addresses[0];
                // A port of 0 lets the system choose a free port at bind time.
                var localEP = new IPEndPoint(localAddress, _port);

                // Create socket
                _socket = new Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp);

                // Bind to local endpoint
                _socket.Bind(localEP);
            }
            catch (SocketException socketException)
            {
                OnDataReceived("Error: Socket Exception on Connect: " + socketException.Message);
                throw;
            }
            catch (Exception e)
            {
                OnDataReceived("Error: Exception on Connect: " + e.Message);
                throw;
            }
        }

        protected void OnDataReceived(string message)
        {
            if (DataReceived != null)
            {
                // Each handler is started on its own, so a failing handler does not stop the
                // others from being invoked.
                foreach (EventHandler<TraceDataEventArgs> handler in DataReceived.GetInvocationList())
                {
                    handler.BeginInvoke(this, new TraceDataEventArgs(message), null, null);
                }
            }
        }

        public void Listen()
        {
            try
            {
                if ((_socket == null) || !_socket.IsBound)
                {
                    throw new Exception("Invalid Socket.");
                }

                _startSignal = true;

                while (_startSignal)
                {
                    var buffer = new byte[4096];
                    buffer.Initialize();

                    // Blocks until a datagram arrives; only the bytes received are decoded, not
                    // the whole buffer.
                    var bufferlength = _socket.Receive(buffer);
                    OnDataReceived(Encoding.ASCII.GetString(buffer, 0, bufferlength));
                }
            }
            catch (Exception e)
            {
                OnDataReceived("Error: Exception on Listen: " + e.Message);
                throw;
            }
        }

        public void Close()
        {
            if ((_socket != null) && (_startSignal))
            {
                // The flag is cleared before the socket is closed so the loop stops; a Receive
                // blocked at that moment ends with an exception, which Listen reports and
                // rethrows.
                _startSignal = false;
                _socket.Shutdown(SocketShutdown.Receive);
                _socket.Close();
            }
        }

        #endregion

        #region IDisposable

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected virtual void Dispose(bool disposing)
        {
            if (!_disposed)
            {
                if (disposing)
                {
                    Close();
                }
            }
            _disposed = true;
        }

        ~TraceUdpReceiver()
        {
            // The finalizer passes false, so it never closes the socket.
            Dispose(false);
        }
        
        #endregion
    }
}
