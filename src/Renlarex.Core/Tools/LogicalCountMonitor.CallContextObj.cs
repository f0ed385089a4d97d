/*
 * Node of a parent chain that a LogicalCountMonitor keeps in the logical call context. Enter
 * creates a node linked to the nearest active ancestor. Disposing a node marks it unset, and
 * GetActiveObj walks up to the nearest node still set, shortening the chain as it goes. The node
 * derives from MarshalByRefObject and returns a null lease, so it never expires.
 */
using System;
using System.Runtime.Remoting;

namespace Renlarex.Core.Tools {
    public partial class LogicalCountMonitor {
        private class LogicalCountMonitorCallContextObj : MarshalByRefObject, IDisposable {
            /// <summary>
            /// A new node starts out active and stays so until it is disposed.
            /// </summary>
            private bool _isSet = true;

            public string CallContextKeyName { get; set; }

            public LogicalCountMonitorCallContextObj Parent { get; set; }

            public bool IsSet {
                // A node counts as set while it, or any ancestor, is still set.
                get { return GetActiveObj() != null; }
                private set { _isSet = value; }
            }

            public LogicalCountMonitorCallContextObj GetActiveObj() {
                if (_isSet) {
                    return this;
                }
                LogicalCountMonitorCallContextObj p = Parent;
                // The walk stops at the first ancestor still set; p ends null when none is.
                while (p != null) {
                    if (p._isSet) {
                        break;
                    }
                    p = p.Parent;
                }
                // reduce furture calls to nearest active parent/self
                Parent = p;
                // Parent was repointed just above, so later calls skip the unset nodes in between.
                return p;
            }

            public override object InitializeLifetimeService() {
                return null; /* live forever - i.e. never GCeed as long a logical thread is active as RealProxy will have a reference */
            }

            public void Dispose() {
                // After clearing its own flag, the node compresses its chain straight away.
                IsSet = false;
                GetActiveObj();
            }

            public override string ToString() {
                return string.Format("{0}: IsSet: {1}", CallContextKeyName, IsSet);
            }
        }
    }
}
