/*
 * Tests MultiUserClient, MultiUserServiceConnection and RemoteRegistryAccess first with no service
 * listening, where calls fail or fall back to defaults. They are then run against LoopbackService,
 * an in-memory IMultiUserService published over .NET Remoting TCP on the loopback address at
 * ServicePort and ServiceObjectUri. Through that service the tests check version validation, the
 * station limit, exclusive locks with retry, notifications and registry reads. The service keeps
 * connections, lock holders and subscriptions in dictionaries numbered by one counter. The finally
 * block unpublishes it and unregisters its channel.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using Renlarex.Core.MultiUser;
using Renlarex.Core.Settings;
using Xunit;

namespace Renlarex.Core.Tests
{
    public class MultiUserTests
    {
        /// <summary>
        /// MaxStations 2 lets two clients connect and turns a third away with ConnectionFull.
        /// </summary>
        private static MultiUserConnectionParameter Parameter(string user)
        {
            return new MultiUserConnectionParameter { ServerName = "127.0.0.1", DatabaseName = @"\\Db", UserName = user, ApplicationName = "App", MaxStations = 2 };
        }

        [Fact]
        public void WithoutServiceNothingSucceeds()
        {
            var client = new MultiUserClient();
            // With nothing listening, OpenConnection returns ConnectionFailed instead of throwing,
            // and the client keeps that state in Connection.State.
            Assert.Equal(MultiUserConnectionState.ConnectionFailed, client.OpenConnection(Parameter("A")));
            Assert.Equal(MultiUserConnectionState.ConnectionFailed, client.Connection.State);
            // Calls that need an open connection throw MultiUserException rather than return a
            // result.
            Assert.Throws<MultiUserException>(() => client.AquireSemaphore("OfficeLine", "App", SemaphoreLockMode.Exclusive));
            Assert.Throws<MultiUserException>(() => client.SubscribeNotification("Mandant"));
            Assert.Throws<MultiUserException>(() => MultiUserServiceConnection.ValidateServer("127.0.0.1", ""));
            // DumpConnectionInfo reports the failure as false.
            Assert.False(MultiUserServiceConnection.DumpConnectionInfo("127.0.0.1", "Db", "dump.txt"));

            using (var registry = new RemoteRegistryAccess(@"Software\App", "127.0.0.1"))
            {
                // QueryValue falls back to the given default when no server answers.
                Assert.Equal("none", registry.QueryValue("License", "Key", "none"));
                // The provider itself reports NoServerConnection instead of throwing.
                Assert.Equal(RemoteRegistryResult.NoServerConnection, registry.RemoteRegistryProvider.WriteStringValue("License", "Key", "x"));
            }
        }

        [Fact]
        public void RefusedSecureWriteThrows()
        {
            using (var registry = new RemoteRegistryAccess(@"Software\App", "127.0.0.1"))
            {
                // SetSecureValue turns the failed write into a SettingsAccessException.
                Assert.Throws<SettingsAccessException>(() => registry.SetSecureValue("Data", "Pwd", "secret", "x"));
            }
        }

        [Fact]
        public void ClientLocksNotifiesAndReadsRegistryThroughService()
        {
            // TcpServerChannel lives in System.Runtime.Remoting, which this project does not reference.
            var channel = (IChannelReceiver)Activator.CreateInstance(Type.GetType("System.Runtime.Remoting.Channels.Tcp.TcpServerChannel, System.Runtime.Remoting, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089", true),
                new Hashtable { { "name", "MultiUserTests" }, { "port", MultiUserServiceConnection.ServicePort }, { "bindTo", "127.0.0.1" } }, null);
            // The channel is registered before Marshal, so the published object is reachable on
            // ServicePort.
            ChannelServices.RegisterChannel(channel, false);
            var service = new LoopbackService();
            // Publishes the single service instance, so every client in this test works on the
            // same dictionaries.
            RemotingServices.Marshal(service, MultiUserServiceConnection.ServiceObjectUri, typeof(IMultiUserService));
            try
            {
                // The server reports "9.0". Requiring 8.0 passes, while requiring 9.1 exceeds it
                // and throws MultiUserException.
                MultiUserServiceConnection.ValidateServer("127.0.0.1", "8.0");
                Assert.Throws<MultiUserException>(() => MultiUserServiceConnection.ValidateServer("127.0.0.1", "9.1"));

                using (var a = new MultiUserClient())
                using (var b = new MultiUserClient())
                using (var c = new MultiUserClient())
                {
                    Assert.Equal(MultiUserConnectionState.Success, a.OpenConnection(Parameter("A")));
                    Assert.Equal(MultiUserConnectionState.Success, b.OpenConnection(Parameter("B")));
                    // A and B take both seats, so Connect sees _users.Count 2 >= MaxStations 2 and
                    // refuses C.
                    Assert.Equal(MultiUserConnectionState.ConnectionFull, c.OpenConnection(Parameter("C")));
                    // A client refused a seat cannot trigger notifications.
                    Assert.Throws<MultiUserException>(() => c.TriggerNotification("Mandant"));

                    Semaphore held = a.AquireSemaphore("OfficeLine", "App", SemaphoreLockMode.Exclusive);
                    // B asks for the same name and atom as A, so SetLock finds A's connection id
                    // as holder and returns A's user name.
                    Semaphore blocked = b.AquireSemaphore("OfficeLine", "App", SemaphoreLockMode.Exclusive);
                    Assert.False(held.Failed);
                    Assert.True(blocked.Failed);
                    Assert.Equal("A", blocked.LockUser);
                    // Disposing the held semaphore calls ReleaseLock, which frees the key so that
                    // B's retry gets it.
                    held.Dispose();
                    Assert.True(blocked.Retry());

                    Notification notification = a.SubscribeNotification("Mandant");
                    Assert.False(notification.IsTriggered);
                    // Trigger marks every subscription to "Mandant", and IsTriggered then reports
                    // it once and clears it.
                    b.TriggerNotification("Mandant");
                    Assert.True(notification.IsTriggered);
                }

                using (var registry = new RemoteRegistryAccess(@"Software\App", "127.0.0.1"))
                {
                    // The loopback read echoes its arguments. The result shows that the client
                    // joined the base key and the subkey with a backslash and passed the value
                    // name separately.
                    Assert.Equal(@"Software\App\License|Key", registry.QueryValue("License", "Key", null));
                }
            }
            finally
            {
                // Unpublishes the service, stops listening and unregisters the channel, releasing
                // the port.
                RemotingServices.Disconnect(service);
                channel.StopListening(null);
                ChannelServices.UnregisterChannel(channel);
            }
        }

        /// <summary>
        /// Seats up to MaxStations, exclusive locks by name and atom, triggers per subscription;
        /// a string read returns the key and value it was asked for.
        /// </summary>
        private class LoopbackService : MarshalByRefObject, IMultiUserService
        {
            /// <summary>
            /// Maps each connection id to its user name; the count is checked against MaxStations.
            /// </summary>
            private readonly Dictionary<int, string> _users = new Dictionary<int, string>();
            /// <summary>
            /// Maps the lock key name + "_" + atom to the connection id holding it; the mode is not
            /// stored.
            /// </summary>
            private readonly Dictionary<string, int> _locks = new Dictionary<string, int>();
            /// <summary>
            /// Maps each subscription id to its notification name.
            /// </summary>
            private readonly Dictionary<int, string> _subscriptions = new Dictionary<int, string>();
            /// <summary>
            /// Subscription ids that were triggered and not yet queried.
            /// </summary>
            private readonly HashSet<int> _triggered = new HashSet<int>();
            /// <summary>
            /// A single counter numbers both connections and subscriptions, so their ids never
            /// collide.
            /// </summary>
            private int _lastId;

            /// <summary>
            /// Returning null gives the remoted object an unlimited lease, so it stays reachable
            /// for the whole test.
            /// </summary>
            public override object InitializeLifetimeService() => null;
            /// <summary>
            /// Fixed version that ValidateServer compares against.
            /// </summary>
            public string GetServerVersion() => "9.0";

            public MultiUserConnectionState Connect(MultiUserConnectionParameter parameters, string station, out int id)
            {
                id = 0;
                // When full, Connect leaves id at 0 and stores nothing.
                if (_users.Count >= parameters.MaxStations) return MultiUserConnectionState.ConnectionFull;
                id = ++_lastId;
                _users[id] = parameters.UserName;
                return MultiUserConnectionState.Success;
            }

            public void Disconnect(int id) => _users.Remove(id);
            public void ChangeUser(int id, string userName) => _users[id] = userName;
            public string GetConnectionParameter(int id, string name) => null;
            public string GetConnectionInfo(string databaseName) => null;

            public bool SetLock(int id, string name, string atom, SemaphoreLockMode mode, out string lockUser, out string lockStation)
            {
                int holder;
                lockUser = lockStation = null;
                // A hold by another connection blocks the request, while the same connection may
                // take its own lock again.
                if (_locks.TryGetValue(name + "_" + atom, out holder) && holder != id)
                {
                    // Only the user name is reported; lockStation stays null.
                    lockUser = _users[holder];
                    return false;
                }
                _locks[name + "_" + atom] = id;
                return true;
            }

            /// <summary>
            /// Removes the key whoever holds it.
            /// </summary>
            public void ReleaseLock(int id, string name, string atom, SemaphoreLockMode mode) => _locks.Remove(name + "_" + atom);

            public void Trigger(int id, string name)
            {
                // The triggering id is ignored, so a connection also triggers its own
                // subscriptions.
                foreach (var subscription in _subscriptions)
                    if (subscription.Value == name) _triggered.Add(subscription.Key);
            }

            public int Subscribe(int id, string name)
            {
                _subscriptions[++_lastId] = name;
                return _lastId;
            }

            /// <summary>
            /// HashSet.Remove returns true only while the id is marked, so each trigger is reported
            /// once.
            /// </summary>
            public bool IsTriggered(int id, int nid) => _triggered.Remove(nid);
            public void Unsubscribe(int id, int nid) => _subscriptions.Remove(nid);

            /// <summary>
            /// Echoes the key and value name as "key|value", letting the test see what the client
            /// sent.
            /// </summary>
            public RemoteRegistryResult ReadStringValue(string k, string v, out string r)
            {
                r = k + "|" + v;
                return RemoteRegistryResult.Success;
            }

            /// <summary>
            /// Result of every registry call other than the string read.
            /// </summary>
            private const RemoteRegistryResult Failed = RemoteRegistryResult.OpenKeyFailed;

            /// <summary>
            /// Sets the out value to its default so that the one-line members can all fail the same
            /// way.
            /// </summary>
            private static RemoteRegistryResult None<T>(out T result)
            {
                result = default(T);
                return Failed;
            }

            public RemoteRegistryResult ReadInt32Value(string k, string v, out int r) => None(out r);
            public RemoteRegistryResult WriteStringValue(string k, string v, string d) => Failed;
            public RemoteRegistryResult WriteInt32Value(string k, string v, int d) => Failed;
            public RemoteRegistryResult DeleteValue(string k, string v) => Failed;
            public RemoteRegistryResult DeleteKey(string k) => Failed;
            public RemoteRegistryResult GetSubkeyNames(string k, out string[] r) => None(out r);
            public RemoteRegistryResult GetValueNames(string k, out string[] r) => None(out r);
            public RemoteRegistryResult ReadSecureStringValue(string k, string v, string s, out string r) => None(out r);
            public RemoteRegistryResult WriteSecureStringValue(string k, string v, string s, string d) => Failed;
            public RemoteRegistryResult DeleteSecureValue(string k, string v, string s) => Failed;
            public RemoteRegistryResult SecureValueExists(string k, string v, string s, out int r) => None(out r);
            public RemoteRegistryResult ReadProtectedStringValue(string k, string v, out string r) => None(out r);
            public RemoteRegistryResult WriteProtectedStringValue(string k, string v, string s, string d) => Failed;
            public RemoteRegistryResult DeleteProtectedValue(string k, string v, string s) => Failed;
            public RemoteRegistryResult ProtectedValueExists(string k, string v, out int r) => None(out r);
            public RemoteRegistryResult ProtectedValueAccessable(string k, string v, string s, out int r) => None(out r);
            public RemoteRegistryResult ValidateSignature(string k, string h, string n, string d, out int r) => None(out r);
            public RemoteRegistryResult UpdateSignature(string k, string h, string n, string d, string s, bool x, out int r) => None(out r);
            public RemoteRegistryResult VerifySignature(string k, string h, string n, out int r) => None(out r);
        }
    }
}
