/*
 * Keeps one real command for each CacheableCommand name on a single connection and builds it on
 * the first request.
 */
namespace Renlarex.OfficeLine.Data
{
    public class ConnectionCommandCache : GenericCommandCache
    {
        private readonly IGenericConnection _connection;

        internal ConnectionCommandCache(IGenericConnection connection)
        {
            _connection = connection;
        }

        /// <summary>
        /// On a miss it creates the command on this connection, copies the behaviour and every
        /// parameter definition (any type other than In is appended as an output parameter), then
        /// prepares it if requested. On a hit the stored command comes back unchanged, so
        /// parameters or a Prepare added to the cacheable command later are not copied. Two
        /// cacheable commands with the same name share one entry.
        /// </summary>
        public IGenericCommand GetCommand(CacheableCommand cachedCommand)
        {
            IGenericCommand command;

            if (TryGetValue(cachedCommand.Name, out command)) return command;

            command = Add(cachedCommand.Name,
                _connection.CreateCommand(cachedCommand.CommandType, cachedCommand.CommandText, cachedCommand.UseEnhancedTimeout));
            command.Behaviour = cachedCommand.Behaviour;

            foreach (GenericCommandParameter value in cachedCommand.GenericParameters)
            {
                if (value.ParameterType == GenericCommandParameterType.In)
                {
                    command.AppendInParameter(value.Name, value.DataType, value.Size, value.Value);
                }
                else
                {
                    command.AppendOutParameter(value.Name, value.DataType, value.Size);
                }
            }

            if (cachedCommand.IsPrepared) command.Prepare();

            return command;
        }
    }
}
