/*
 * Named set of cached resource items, keyed by each identifier's KeyValue string. The indexer
 * getter returns the stored item or a new item that is not added to the set. Any assignment
 * through the indexer removes the entry for that key. Flush hands the set to
 * ResourceStoreAdapter.Save, then clears it.
 */
using System;
using System.Security.AccessControl;

using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Core.Expressions;
using Renlarex.Core.Tools;

namespace Renlarex.Shared.ControlCenter.SDataClient {
    internal class ResourceStore : DataContainerSet<ResourceStoreItem> {
        /// <summary>
        /// A null or empty name throws ArgumentNullException.
        /// </summary>
        public ResourceStore(string name) {
            if (string.IsNullOrEmpty(name))
                throw new ArgumentNullException("name");
            Name = name;
        }
        public string Name { get; private set; }

        public ResourceStoreItem this[ResourceStoreItemIdentifier identifier] {
            get {
                var item = TryGetItem(identifier.KeyValue);
                if (item == null)
                    item = new ResourceStoreItem(identifier);
                return item;
            }
            set {
                this.Remove(identifier.KeyValue);
            }
        }
        public void Flush() {
            ResourceStoreAdapter.Save(this);
            Clear();
        }
    }
}
