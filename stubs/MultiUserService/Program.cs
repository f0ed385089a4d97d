// Stand-in for the ERP's multi-user service, which can't be had here: the server that counts the
// stations of each database and application, holds the locks and notifications of all stations and
// keeps the "remote registry" (data sources, licence and security settings). It publishes one
// IMultiUserService object over .NET Remoting TCP where MultiUserServiceConnection looks for it.
// Usage: mono MultiUserService.exe <registry file>
using System;
using System.Collections;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Channels.Tcp;
using System.Threading;
using Renlarex.Core.MultiUser;

namespace MultiUserService
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            if (args.Length != 1)
            {
                Console.Error.WriteLine("Usage: MultiUserService.exe <registry file>");
                return 2;
            }

            var service = new MultiUserService(RemoteRegistry.Load(args[0]));
            var channel = new TcpServerChannel(new Hashtable
            {
                { "name", "MultiUserService" }, { "port", MultiUserServiceConnection.ServicePort }, { "bindTo", "127.0.0.1" }
            }, null);
            ChannelServices.RegisterChannel(channel, false);
            RemotingServices.Marshal(service, MultiUserServiceConnection.ServiceObjectUri, typeof(IMultiUserService));

            Console.WriteLine("Multi-user service {0} on tcp://127.0.0.1:{1}/{2}, registry {3}",
                MultiUserService.ServerVersion, MultiUserServiceConnection.ServicePort, MultiUserServiceConnection.ServiceObjectUri, args[0]);
            Thread.Sleep(Timeout.Infinite);
            return 0;
        }
    }
}
