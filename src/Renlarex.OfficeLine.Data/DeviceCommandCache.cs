using System.Data.SqlClient;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Cache command thrue device
    /// </summary>
    public class DeviceCommandCache : GenericCommandCache
    {
        /*=====================================================================
         * Fields
         *===================================================================*/
        private IGenericDevice _device;

        /*=====================================================================
        * Constructor
        *===================================================================*/

        /// <summary>
        ///  Constructor. Initialize new instance from device
        /// </summary>
        /// <param name="device"></param>
        internal DeviceCommandCache(IGenericDevice device)
        {
            // The device is held for the lifetime of the cache and handed to every command it
            // creates, so all cached commands share it.
            _device = device;
        }

        /*=====================================================================
        * Methods
        *===================================================================*/

        /// <summary>
        /// Create an IGenericCommand of the given formular and add it to cache.
        /// </summary>
        /// <param name="commandType">
        /// The type of command to create. Valid values are SqlString and StoredProc
        /// </param>
        /// <param name="name">
        /// The value to associate with this command in the cache.
        /// </param>
        /// <param name="commandText">
        /// The text to use for this command.
        /// </param>
        /// <param name="prepare">
        /// True if the query should be prepared whenever this command is created.
        /// </param>
        /// <param name="useEnhancedTimeout">True if the query should use enhanced timeout (60 sec). Default timeout is 30 sec</param>
        /// <returns>A new instance of the given type of command</returns>
        public IGenericCommand CreateCommand(GenericCommandType commandType, string name, string commandText, bool useEnhancedTimeout, bool prepare)
        {
            // Argument order differs from this method's parameters: the timeout flag comes before
            // prepare here, so overloads that pass both must keep them in this order.
            CacheableCommand command = new CacheableCommand(_device, commandType, name, commandText, useEnhancedTimeout);
            // Preparing happens before the command enters the cache, so an exception from Prepare
            // leaves the cache unchanged.
            if (prepare) command.Prepare();
            // Hashtable.Add throws on a duplicate key, so creating a second command under an
            // existing name fails instead of replacing the first; Remove it first to reuse a name.
            return Add(name, command);
        }

        /// <summary>
        /// Create and initialize a new IGenericCommand with SqlString and select its all properties.
        /// </summary>
        /// <param name="name">
        /// The value to associate with this command in the cache.
        /// </param>
        /// <param name="commandText">
        ///  The text to use for this command. If not supplied then OfficeLine query language will generate it.
        /// </param>
        /// <param name="prepare">
        /// True if the query should be prepared whenever this command is created.
        /// </param>
        /// <param name="useEnhancedTimeout">True if the query should use enhanced timeout (60 sec). Default timeout is 30 sec</param>
        /// <returns>A new instance of IGenericCommand</returns>
        public IGenericCommand CreateSqlStringCommand(string name, string commandText, bool useEnhancedTimeout, bool prepare)
        {
            // Same as the general factory with the command type fixed to a SQL string.
            return CreateCommand(GenericCommandType.SqlString, name, commandText, useEnhancedTimeout, prepare);
        }

        /// <summary>
        /// Create and initialize a new IGenericCommand with SqlString and select its all properties.
        /// </summary>
        /// <param name="name">
        /// The value to associate with this command in the cache.
        /// </param>
        /// <param name="commandText">
        ///  The text to use for this command. If not supplied then OfficeLine query language will generate it.
        /// </param>
        /// <param name="prepare">
        /// True if the query should be prepared whenever this command is created.
        /// </param>
        /// <returns>A new instance of IGenericCommand</returns>
        public IGenericCommand CreateSqlStringCommand(string name, string commandText, bool prepare)
        {
            // Uses the default timeout; the enhanced timeout is never requested by this overload.
            return CreateCommand(GenericCommandType.SqlString, name, commandText, false, prepare);
        }

        /// <summary>
        /// Create and initialize a new IGenericCommand with SqlString and select its all properties, and prepare the query.
        /// </summary>
        /// <param name="name">
        /// The value to associate with this command in the cache.
        /// </param>
        /// <param name="commandText">
        ///  The text to use for this command. If not supplied then OfficeLine query language will generate it.
        /// </param>
        /// <returns>A new instance of IGenericCommand</returns>
        public IGenericCommand CreateSqlStringCommand(string name, string commandText)
        {
            // Defaults to the standard timeout and always prepares.
            return CreateCommand(GenericCommandType.SqlString, name, commandText, false, true);
        }

        /// <summary>
        /// Create and setup a new IGenericCommand with SqlString and select its all properties, prepare the query.
        /// The command text will be generated automatically 
        /// </summary>
        /// <param name="name">
        /// The value to associate with this command in the cache.
        /// </param>
        /// <returns>A new instance of IGenericCommand</returns>
        public IGenericCommand CreateSqlStringCommand(string name)
        {
            // A null command text is passed on purpose so the command generates its own text; the
            // name is the only input.
            return CreateCommand(GenericCommandType.SqlString, name, null, false, true);
        }

        /// <summary>
        /// Create new instance of IGenericCommand as stored procedure
        /// </summary>
        /// <param name="name">
        /// The value to associate with this command in the cache.
        /// </param>
        /// <param name="prepare">
        /// True if the query should be prepared whenever this command is created.
        /// </param>
        /// <param name="useEnhancedTimeout">True if the query should use enhanced timeout (60 sec). Default timeout is 30 sec</param>
        /// <returns>A new instance of IGenericCommand</returns>
        public IGenericCommand CreateStoredProcCommand(string name, bool useEnhancedTimeout, bool prepare)
        {
            // For stored procedures the cache key doubles as the procedure name, so two procedures
            // with the same name cannot be cached in one instance.
            return CreateCommand(GenericCommandType.StoredProc, name, name, useEnhancedTimeout, prepare);
        }

        /// <summary>
        /// Create new instance of IGenericCommand as stored procedure
        /// </summary>
        /// <param name="name">The name of the stored procedure will be values to associate with this command in the cache.</param>
        /// <param name="prepare">
        /// True if the query should be prepared whenever this command is created.
        /// </param>
        /// <returns>A new instance of IGenericCommand</returns>
        public IGenericCommand CreateStoredProcCommand(string name, bool prepare)
        {
            // Standard timeout; the procedure name is both key and command text.
            return CreateCommand(GenericCommandType.StoredProc, name, name, false, prepare);
        }

        /// <summary>
        /// Create new instance of IGenericCommand as stored procedure and prepare it
        /// </summary>
        /// <param name="name">The name of the stored procedure will be values to associate with this command in the cache.</param>
        /// <returns>A new instance of IGenericCommand</returns>
        public IGenericCommand CreateStoredProcCommand(string name)
        {
            // Standard timeout and always prepared.
            return CreateCommand(GenericCommandType.StoredProc, name, name, false, true);
        }
    }
}
