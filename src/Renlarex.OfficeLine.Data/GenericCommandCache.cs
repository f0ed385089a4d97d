using System;
using System.Collections;
using System.Data.SqlClient;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Cached for IGenericCommand
    /// </summary>
    public class GenericCommandCache : IGenericCommandCache
    {
        /*=====================================================================
        * Fields
        *===================================================================*/
        private Hashtable _internalCache = Hashtable.Synchronized(new Hashtable());

        /*=====================================================================
        * Constructor
        *===================================================================*/
        /// <summary>
        /// Constructor
        /// </summary>
        public GenericCommandCache()
        {
        }
        /*=====================================================================
        * Methods
        *===================================================================*/
        /// <summary>
        /// Add an IGenericCommand to the cache
        /// </summary>
        /// <param name="key">
        /// the value to associate with this command in the cache
        /// </param>
        /// <param name="command">
        /// the cached command
        /// </param>
        /// <returns>
        /// the added command
        /// </returns>
        public IGenericCommand Add(string key, IGenericCommand command)
        {
            // Synchronized wrapper makes single calls thread-safe; duplicate keys throw
            // ArgumentException and null keys throw ArgumentNullException.
            _internalCache.Add(key, command);
            return command;
        }

        /// <summary>
        /// Clears the all IGeneric from cache
        /// </summary>
        public void Clear()
        {
            // Drops the references only; the removed commands are not disposed here.
            _internalCache.Clear();
        }

        /// <summary>
        /// Remove the instance of IGenericCOmmand from cache by key 
        /// </summary>
        /// <param name="key">The name of IGenericCommand've been set in cache</param>
        public void Remove(string key)
        {
            // Removing a key that is not present is silently ignored by Hashtable.
            _internalCache.Remove(key);
        }

        /// <summary>
        /// Returns a boolean value indicating if the cache contains a IGenericCommand with the given key.
        /// </summary>
        /// <param name="key">
        /// the value associated with the command in the cache
        /// </param>
        /// <returns>True if cache contains the given command; false otherwise</returns>
        public bool Contains(string key)
        {
            // Keys compare with the default string equality, so lookups are case-sensitive.
            return _internalCache.Contains(key);
        }

        /// <summary>
        /// Attempt to retrieve the value associated with the given cache key.
        /// </summary>
        /// <param name="key">The key used to retrieve the command</param>
        /// <param name="command">
        /// OUT - The cached command if the cache contains the given instrance; 
        /// null otherwise.
        /// </param>
        /// <returns>True if cache contains the command; false otherwise</returns>
        public bool TryGetValue(string key, out IGenericCommand command)
        {
            // The check and the read are two separate calls, so another thread may remove the
            // entry between them and the indexer then returns null while this still reports true.
            if(Contains(key))
            {
                command = this[key];
                return true;
            }

            command = null;
            return false;
        }

        /// <summary>
        /// Indexer by key.
        /// </summary>
        /// <param name="key">
        /// the value associated with the command in the cache
        /// </param>
        /// <returns>The cached command</returns>
        public IGenericCommand this[string key]
        {
            get
            {
                // Returns null for a missing key or for a stored value that is not an
                // IGenericCommand, rather than throwing.
                return _internalCache[key] as IGenericCommand;
            }
        }
    }
}
