/*
 * Client half of the file channel: it keeps a client sink provider chain that ends in a provider
 * building FileClientChannelSink, and it hands out message sinks for file-scheme URLs. Both
 * constructors set name "file" and priority 1, and the properties constructor lets "name" and
 * "priority" entries override them. SetupClientChannel then either creates a binary formatter
 * provider in front of the file provider or appends the file provider to the end of the given
 * chain. CreateMessageSink parses the URL, or else the first channel URI of the remote channel
 * data, and asks the chain for a sink only when it matches.
 */
using System.Collections;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Messaging;

namespace Renlarex.Core.FileChannel
{
    internal class FileClientChannel : IChannelSender
    {
        private IClientChannelSinkProvider _mClientProvider;

        public FileClientChannel()
        {
            ChannelPriority = 1;
            ChannelName = FileChannelHelper.ProtocolName;

            SetupClientChannel();
        }

        public FileClientChannel(IEnumerable properties, IClientChannelSinkProvider sinkProvider)
        {
            ChannelPriority = 1;
            ChannelName = FileChannelHelper.ProtocolName;

            if (properties != null)
            {
                // Keys other than "name" and "priority" are ignored. A non-string key throws an
                // invalid cast, and a priority that Convert cannot turn into an int throws.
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
                    }
                }
            }

            // A null provider here makes SetupClientChannel build the default binary formatter
            // chain.
            _mClientProvider = sinkProvider;

            SetupClientChannel();
        }

        public IMessageSink CreateMessageSink(string url, object remoteChannelData, out string objectUri)
        {
            objectUri = null;

            string channelUri = null;
            // A URL takes precedence, and remote channel data is consulted only when no URL is
            // given.
            if (url != null)
            {
                channelUri = Parse(url, out objectUri);
            }
            else
            {
                var data = remoteChannelData as IChannelDataStore;
                if (data != null)
                {
                    channelUri = Parse(data.ChannelUris[0], out objectUri);
                    if (channelUri != null)
                    {
                        // The matched URI becomes the URL handed to the sink provider, because the
                        // file sink derives its target directory from it.
                        url = data.ChannelUris[0];
                    }
                }
            }

            if (channelUri != null)
            {
                return (IMessageSink) _mClientProvider.CreateSink(this, url, remoteChannelData);
            }

            // A non-matching URL yields no sink, so remoting can move on to another registered
            // channel; objectUri is reported as an empty string here rather than null.
            objectUri = "";
            return null;
        }


        public string Parse(string url, out string objectUri)
        {
            return FileChannelHelper.Parse(url, out objectUri);
        }

        public string ChannelName { get; private set; }
        public int ChannelPriority { get; private set; }


        private void SetupClientChannel()
        {
            if (_mClientProvider == null)
            {
                // Default chain: the binary formatter comes first and the file transport last, so
                // messages are serialized before being written to files.
                _mClientProvider = new BinaryClientFormatterSinkProvider
                {
                    Next = new FileClientChannelSinkProvider()
                };
            }
            else
            {
                AddClientProviderToChain(_mClientProvider, new FileClientChannelSinkProvider());
            }
        }

        private static void AddClientProviderToChain(IClientChannelSinkProvider clientChain,
            IClientChannelSinkProvider clientProvider)
        {
            // Walks to the last link so the file provider ends up as the transport after any
            // caller-supplied formatter providers.
            while (clientChain.Next != null)
            {
                clientChain = clientChain.Next;
            }
            clientChain.Next = clientProvider;
        }
    }
}
