/*
 * Combines an optional client half and an optional server half behind one remoting channel object,
 * and which halves exist depends on the constructor used. The parameterless constructor builds
 * only the client half, the path constructor only the server half (which starts listening at
 * once), and the properties constructor builds both. Name and priority come from the server half
 * when it exists, else from the client half. Listening and URL calls go straight to the server
 * half, and sink creation goes to the client half.
 */
using System.Collections;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Messaging;

namespace Renlarex.Core.FileChannel
{
    public class FileChannel : IChannelSender, IChannelReceiver
    {
        /// <summary>
        /// Null when the path constructor was used; CreateMessageSink then reports no sink instead
        /// of calling into it.
        /// </summary>
        private readonly FileClientChannel _mClientChannel;
        /// <summary>
        /// Null when the parameterless constructor was used; ChannelName, ChannelPriority and
        /// ChannelData then fall back to the client half or to null.
        /// </summary>
        private readonly FileServerChannel _mServerChannel;

        /// <summary>
        ///     Creates the client channel
        /// </summary>
        public FileChannel()
        {
            _mClientChannel = new FileClientChannel();
        }

        /// <summary>
        ///     Creates the server channel
        /// </summary>
        /// <param name="serverPath">Path to the dir to look for requests</param>
        public FileChannel(string serverPath)
        {
            _mServerChannel = new FileServerChannel(serverPath);
        }

        /// <summary>
        ///     Create the client and server channel
        /// </summary>
        /// <param name="properties">Set of properties with key/value</param>
        /// <param name="clientProviderChain">Client formatter</param>
        /// <param name="serverProviderChain">Server formatter</param>
        public FileChannel(IEnumerable properties, IClientChannelSinkProvider clientProviderChain,
            IServerChannelSinkProvider serverProviderChain)
        {
            _mClientChannel = new FileClientChannel(properties, clientProviderChain);
            _mServerChannel = new FileServerChannel(properties, serverProviderChain);
        }


        public string Parse(string url, out string objectUri)
        {
            return FileChannelHelper.Parse(url, out objectUri);
        }

        public string ChannelName
        {
            get
            {
                return _mServerChannel == null ? _mClientChannel.ChannelName : _mServerChannel.ChannelName;
            }
        }

        public int ChannelPriority
        {
            get
            {
                return _mServerChannel == null ? _mClientChannel.ChannelPriority : _mServerChannel.ChannelPriority;
            }
        }

        public object ChannelData
        {
            // Only the server half publishes channel data, so a client-only channel reports null.
            get { return _mServerChannel == null ? null : _mServerChannel.ChannelData; }
        }

        public string[] GetUrlsForUri(string objectUri)
        {
            // Requires the server half, which is dereferenced here without a null check.
            return _mServerChannel.GetUrlsForUri(objectUri);
        }

        public void StartListening(object data)
        {
            _mServerChannel.StartListening(data);
        }

        public void StopListening(object data)
        {
            _mServerChannel.StopListening(data);
        }

        public IMessageSink CreateMessageSink(string url, object remoteChannelData, out string objectUri)
        {
            if (_mClientChannel == null)
            {
                // Both results must be set before returning, so a client-less channel reports no
                // sink and no object URI, and remoting can try another registered channel.
                objectUri = null;
                return null;
            }
            return _mClientChannel.CreateMessageSink(url, remoteChannelData, out objectUri);
        }
    }
}
