/*
 * Creates one FileClientChannelSink per URL and acts as the last provider in the client chain, so
 * it reports no next provider and rejects any attempt to set one.
 */
using System;
using System.Runtime.Remoting.Channels;

namespace Renlarex.Core.FileChannel
{
    internal class FileClientChannelSinkProvider : IClientChannelSinkProvider
    {
        public IClientChannelSink CreateSink(IChannelSender channel, string url, object remoteChannelData)
        {
            return new FileClientChannelSink(url);
        }

        public IClientChannelSinkProvider Next
        {
            get { return null; }
            set { throw new NotSupportedException(); }
        }
    }
}
