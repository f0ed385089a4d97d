/*
 * First sink in the server chain: a background loop waits for request files in the watched
 * directory, deserializes each one, and hands it on a task to the next sink, which is the
 * formatter chain built by FileServerChannel. When a call completes synchronously, the reply
 * headers and stream are written to a file named from the request with the client extension, which
 * is the file the client sink waits for. The synchronous and async response members of
 * IServerChannelSink are not used by this loop.
 */
using System;
using System.Collections;
using System.IO;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Messaging;
using System.Threading.Tasks;

namespace Renlarex.Core.FileChannel
{
    internal class FileServerChannelSink : IServerChannelSink
    {
        private readonly string _mDirectoryToWatch;

        /// <summary>
        ///     Populates the local variables
        /// </summary>
        /// <param name="nextSink">Next channel server sink to climb up the chain</param>
        /// <param name="directoryToWatch">Directory for receiving requests</param>
        public FileServerChannelSink(IServerChannelSink nextSink, string directoryToWatch)
        {
            // The chain that ChannelServices created from the provider chain; every request is
            // dispatched to it.
            NextChannelSink = nextSink;
            _mDirectoryToWatch = directoryToWatch;
        }

        #region IServerChannelSink Members

        public ServerProcessing ProcessMessage(IServerChannelSinkStack sinkStack,
                                               IMessage requestMsg,
                                               ITransportHeaders requestHeaders,
                                               Stream requestStream,
                                               out IMessage responseMsg,
                                               out ITransportHeaders responseHeaders,
                                               out Stream responseStream)
        {
            //should be using the asynch method
            throw new NotSupportedException();
        }

        public void AsyncProcessResponse(IServerResponseChannelSinkStack sinkStack,
                                         object state,
                                         IMessage msg,
                                         ITransportHeaders headers,
                                         Stream stream)
        {
            return;
        }

        public Stream GetResponseStream(IServerResponseChannelSinkStack sinkStack,
                                        object state,
                                        IMessage msg,
                                        ITransportHeaders headers)
        {
            return null;
        }

        public IServerChannelSink NextChannelSink { get; private set; }

        public IDictionary Properties
        {
            get
            {
                return null;
            }
        }

        #endregion

        internal void ListenAndProcessMessage()
        {
            // Runs for the life of the listening thread; StopListening aborts that thread, which
            // is the only way out of the loop.
            while (true)
            {
                // Blocks until a request file is available and returns its path. The file is read
                // here, on the listening thread, before any task starts.
                string fileName = WaitForFile.InfiniteWait(_mDirectoryToWatch);
                var recivedData = ChannelFileTransportReader.Read(fileName);

                // Each request runs on its own task so a slow call does not hold up the next file,
                // and several requests can be in flight at once.
                Task.Run(() =>
                {
                    var headers = recivedData.Header;
                    // The formatter sink needs the request URI in the transport headers to find
                    // the target object, so the object URI carried in the file is copied there.
                    headers[CommonTransportKeys.RequestUri] = recivedData.Uri;
                    var recivedStream = recivedData.Stream;

                    var stack = new ServerChannelSinkStack();
                    // Pushing this sink with null state registers it on the stack for the response
                    // path.
                    stack.Push(this, null);

                    IMessage message;
                    ITransportHeaders returnHeaders;
                    Stream returnStream;

                    // requestMsg is null because the next sink deserializes the message from the
                    // stream.
                    var processMessage = NextChannelSink.ProcessMessage(stack, null, headers, recivedStream, out message,
                                                 out returnHeaders, out returnStream);

                    switch (processMessage)
                    {
                        case ServerProcessing.Async:
                            // For asynchronous completion the stack keeps the reply for later
                            // dispatch.
                            stack.StoreAndDispatch(NextChannelSink, null);
                            break;
                        case ServerProcessing.Complete:
                            // On completion this sink is popped from the stack before the reply
                            // file is written.
                            stack.Pop(this);
                            // If the reply headers carry no request URI, an empty string is used.
                            // ChannelFileData stores that as the URI because Parse returns null
                            // for it.
                            object objReqUrl = returnHeaders["__RequestUri"];
                            string reqUrl = "";
                            if (objReqUrl != null)
                            {
                                reqUrl = objReqUrl.ToString();
                            }
                                
                            var data = new ChannelFileData(reqUrl, returnHeaders, returnStream);
                            var outgoingFileName = ChangeFileExtension.ChangeFileNameToClientExtension(fileName);
                            // Passing a null server path is allowed because an explicit file name
                            // is given, so the writer only adds its temporary suffix and renames.
                            ChannelFileTransportWriter.Write(data, null, outgoingFileName);
                            break;
                        case ServerProcessing.OneWay:
                            // One-way calls produce no reply file.
                            break;
                    }
                });
            }
        }
    }
}
