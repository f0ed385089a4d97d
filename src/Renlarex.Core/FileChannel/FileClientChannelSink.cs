/*
 * Transport end of the client chain: each request is serialized together with its object URI into
 * a new file in the server directory. The reply is read from a file whose name ChangeFileExtension
 * derives from the request file name. ProcessMessage blocks on WaitForFile until the reply
 * appears. AsyncProcessRequest returns at once and waits on a pool thread, passing the reply or
 * any failure to the sink stack. One-way calls write the request and never wait.
 */
using System;
using System.Collections;
using System.IO;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Messaging;

namespace Renlarex.Core.FileChannel
{
    internal class FileClientChannelSink : IClientChannelSink
    {
        /// <summary>
        /// Channel part of the URL this sink was created for, used as the directory that request
        /// files are written to.
        /// </summary>
        private readonly string _mPathToServer;
        private delegate void AsyncDelegate(string fileName, IClientChannelSinkStack sinkStack);

        public FileClientChannelSink(string url)
        {
            string objUri;
            _mPathToServer = FileChannelHelper.Parse(url, out objUri);
        }

        public void AsyncProcessRequest(IClientChannelSinkStack sinkStack, IMessage msg,
                                        ITransportHeaders requestHeaders,
                                        Stream requestStream)
        {
            // The writer picks a fresh GUID-based ".chn.server" name in that directory and writes
            // to a temporary file first. The finished request appears under its real name only
            // after the rename.
            var fileName = ChannelFileTransportWriter.Write(new ChannelFileData(ExtractUri(msg), requestHeaders, requestStream), _mPathToServer, null);
            // One-way methods expect no reply, so nothing waits for a response file.
            if (IsOneWayMethod((IMethodCallMessage) msg))
            {
                return;
            }

            fileName = ChangeFileExtension.ChangeFileNameToClientExtension(fileName);
            // BeginInvoke runs AsyncHandler on a pool thread with no callback or EndInvoke, so
            // results reach the caller only through the sink stack.
            new AsyncDelegate(AsyncHandler).BeginInvoke(fileName, sinkStack, null, null);
        }

        public void ProcessMessage(IMessage msg, ITransportHeaders requestHeaders, Stream requestStream,
                                   out ITransportHeaders responseHeaders, out Stream responseStream)
        {
            var fileName = ChannelFileTransportWriter.Write(new ChannelFileData(ExtractUri(msg), requestHeaders, requestStream), _mPathToServer, null);
            fileName = ChangeFileExtension.ChangeFileNameToClientExtension(fileName);
            // Blocks until WaitForFile returns for the reply file, then deserializes the headers
            // and payload from it.
            WaitForFile.Wait(fileName);
            var data = ChannelFileTransportReader.Read(fileName);

            responseHeaders = data.Header;
            responseStream = data.Stream;
        }

        private static string ExtractUri(IMessage msg)
        {
            return ((IMethodMessage) msg).Uri;
        }

        private static bool IsOneWayMethod(IMethodCallMessage methodCallMessage)
        {
            return RemotingServices.IsOneWay(methodCallMessage.MethodBase);
        }

        private static void AsyncHandler(string fileName, IClientChannelSinkStack sinkStack)
        {
            try
            {
                // A false result from WaitForFile is treated as a timeout and turned into a
                // RemotingException, so it takes the same dispatch path as a failed read.
                if (!WaitForFile.Wait(fileName))
                {
                    throw new RemotingException("Response file did not arrive in time: " + fileName);
                }

                var data = ChannelFileTransportReader.Read(fileName);
                sinkStack.AsyncProcessResponse(data.Header, data.Stream);
            }
            catch (Exception ex)
            {
                // Any exception, including a failed read, is passed back through the sink stack
                // instead of escaping the pool thread.
                if (sinkStack != null)
                {
                    sinkStack.DispatchException(ex);
                }
            }
        }

        public IClientChannelSink NextChannelSink
        {
            // This sink is the last one in the client chain, so there is no next sink.
            get { return null; }
        }

        public IDictionary Properties
        {
            get { return null; }
        }

        public void AsyncProcessResponse(IClientResponseChannelSinkStack sinkStack, object state,
            ITransportHeaders headers, Stream stream)
        {
            // Replies are delivered by AsyncHandler straight through the stack, so this sink never
            // registers for the response callback.
            throw new NotSupportedException();
        }

        /// <summary>
        /// Null because to use the sync we ned headers but do not have hem when we have the stream
        /// </summary>
        /// <param name="msg"></param>
        /// <param name="headers"></param>
        /// <returns></returns>
        public Stream GetRequestStream(IMessage msg, ITransportHeaders headers)
        {
            return null;
        }
    }
}
