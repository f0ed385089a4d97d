using System;
using System.Collections;
using System.Runtime.Remoting.Channels;
using System.Threading;

namespace Renlarex.Core.FileChannel
{
    internal class FileServerChannel : IChannelReceiver
    {
        //Path to the directory for desposing and reading the reqeust
        private readonly string _mServerPath;
        private ChannelDataStore _mDataStore;
        private IServerChannelSinkProvider _mSinkProvider;
        private FileServerChannelSink _mSink;
        private Thread _mListeningThread;

        /// <summary>
        ///     Populates local variables
        /// </summary>
        /// <param name="serverPath">File system path to the directory for request writing</param>
        public FileServerChannel(string serverPath)
        {
            ChannelPriority = 1;
            ChannelName = FileChannelHelper.ProtocolName;

			if(serverPath != null)
			{
				_mServerPath = serverPath;
			}

            Init();
        }

        /// <summary>
        ///     Populates local variables
        /// </summary>
        /// <param name="properties">Collection with key/value pairs of set parameters</param>
        /// <param name="provider">Server channel sink provider</param>
        public FileServerChannel(IEnumerable properties, IServerChannelSinkProvider provider)
        {
            ChannelPriority = 1;
            ChannelName = FileChannelHelper.ProtocolName;
            _mSinkProvider = provider;

            if (properties != null)
            {
                foreach (DictionaryEntry entry in properties)
                {
                    switch ((string) entry.Key)
                    {
                        case "name":
                            ChannelName = (string) entry.Value;
                            break;
                        case "priority":
                            ChannelPriority = System.Convert.ToInt32(entry.Value);
                            break;
                        case "serverpath":
                            _mServerPath = (string) entry.Value;
                            break;
                    }
                }
            }

            if (_mServerPath != null)
            {
                Init();
            }
        }

        /// <summary>
        ///     Populates the channeldatastore and the channel remainder
        /// </summary>
        private void Init()
        {
            if (_mSinkProvider == null)
            {
                _mSinkProvider = new BinaryServerFormatterSinkProvider();
            }
            _mDataStore = new ChannelDataStore(new[] { "file://" + _mServerPath });
            PopulateChannelData(_mDataStore, _mSinkProvider);

            var sinkChain = ChannelServices.CreateServerChannelSinkChain(_mSinkProvider, this);
            _mSink = new FileServerChannelSink(sinkChain, _mServerPath);
            StartListening(null);
        }

        /// <summary>
        ///     Parses an url for a possible match
        /// </summary>
        /// <param name="url">The url to parse</param>
        /// <param name="objectUri">The outgoing uri</param>
        /// <returns></returns>
        public string Parse(string url, out string objectUri)
        {
            return FileChannelHelper.Parse(url, out objectUri);
        }

        /// <summary>
        ///     The name of the protocol used by this channel
        /// </summary>
        public string ChannelName { get; private set; }

        /// <summary>
        ///     The preffered priority of the channel
        /// </summary>
        public int ChannelPriority { get; private set; }


        /// <summary>
        ///     The channel data object with information about the server listeners
        /// </summary>
        public object ChannelData
        {
            get{ return _mDataStore; }
        }

        /// <summary>
        ///     Starts listening for incomming requests
        /// </summary>
        /// <param name="data">Not used by implementation</param>
        public void StartListening(object data)
        {
            ThreadStart threadStarter = _mSink.ListenAndProcessMessage;
            _mListeningThread = new Thread(threadStarter) { IsBackground = true };
            _mListeningThread.Start();
        }

        /// <summary>
        ///     Stops listening for incomming requests
        /// </summary>
        /// <param name="data">Not used by implementation</param>
        public void StopListening(object data)
        {
            if (_mListeningThread == null)
            {
                return;
            }

            _mListeningThread.Abort();
            _mListeningThread = null;
        }

        /// <summary>
        ///     Builds the url for the objecturi
        /// </summary>
        /// <param name="objectUri">Uri to build the url for</param>
        /// <returns>The url used</returns>
        public string[] GetUrlsForUri(string objectUri)
        {
            if (!objectUri.StartsWith("/"))
            {
                objectUri = "/" + objectUri;
            }
            return new[] { "file://" + _mServerPath + objectUri };
        }

        /// <summary>
        ///     Populates the channel data store with the registered chanenls
        /// </summary>
        /// <param name="channelData">collection of registered channels</param>
        /// <param name="provider">the provider</param>
        private static void PopulateChannelData(IChannelDataStore channelData, IServerChannelSinkProvider provider)
        {
            while (provider != null)
            {
                provider.GetChannelData(channelData);
                provider = provider.Next;
            }
        }
    }
}
