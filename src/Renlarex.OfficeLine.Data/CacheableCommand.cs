/*
 * Describes a command by name, text and parameters but does not execute it. Every execution and
 * parameter lookup goes to the command cache of the device's current connection, which builds and
 * keeps one real command per name. Prepare only records a flag, and the cache applies it when it
 * first builds the real command.
 */
namespace Renlarex.OfficeLine.Data
{
    public class CacheableCommand : GenericCommand
    {
        private readonly IGenericDevice _device;

        private readonly string _name;
        private bool _prepare;

        internal CacheableCommand(IGenericDevice device, GenericCommandType commandType, string name, string commandText, bool useEnhancedTimeout)
            : base(commandType, commandText, useEnhancedTimeout)
        {
            _device = device;
            _name = name;
        }

        public override IGenericCommand Clone()
        {
            throw DataExceptionManager.NotSupported();
        }
 

        public string Name => _name;

        public bool IsPrepared => _prepare;

        public override string DynamicSql => string.Empty;

        public override object GetParameterValue(string fieldName)
        {
            return _device.GenericConnection.CommandCache.GetCommand(this).GetParameterValue(fieldName);
        }

        public override void Prepare()
        {
            _prepare = true;
        }

        /// <summary>
        /// Each call fetches from the cache again: the first call for a name builds the real
        /// command and later calls reuse it.
        /// </summary>
        public override int ExecuteNonQuery(params object[] parameterValues)
        {
            return _device.GenericConnection.CommandCache.GetCommand(this).ExecuteNonQuery(parameterValues);
        }

        public override IGenericReader ExecuteReader(GenericReaderBehaviour behaviour, params object[] parameterValues)
        {
            return _device.GenericConnection.CommandCache.GetCommand(this).ExecuteReader(behaviour, parameterValues);
        }
    }
}
