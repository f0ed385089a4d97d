/*
 * Holds one command's text, its fixed command type, a timeout flag, a behaviour and an ordered
 * parameter list. Every execution overload funnels into two abstract members,
 * ExecuteNonQuery(params object[]) and ExecuteReader(behaviour, params object[]), which a derived
 * command implements along with Prepare, Clone and DynamicSql. Parameters go into one collection
 * that the command owns. The Try* variants make the same calls but return any exception inside a
 * result object instead of throwing it.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;

    /// <summary>
    /// Base of the commands: it keeps the text, type, timeout choice and behaviour, collects the
    /// declared parameters in <see cref="GenericParameters"/> and maps the convenience and Try*
    /// overloads onto the few members a concrete command implements.
    /// </summary>
    public abstract class GenericCommand : IGenericCommand
    {
        /// <summary>
        /// Created once and never replaced, so ClearParameters empties it in place and
        /// GenericParameters always returns the same instance.
        /// </summary>
        private readonly GenericCommandParameterCollection _genericParameters = new GenericCommandParameterCollection();
        /// <summary>
        /// Set only by the constructor; unlike the command text, it cannot change after
        /// construction.
        /// </summary>
        private readonly GenericCommandType _commandType;
        private string _commandText;

        protected GenericCommand(GenericCommandType commandType, string commandText, bool useEnhancedTimeout)
        {
            _commandType = commandType;
            _commandText = commandText;
            UseEnhancedTimeout = useEnhancedTimeout;
        }

        /// <summary>
        /// The placeholder a parameter name takes in SQL text, e.g. "p1" gives "@p1".
        /// </summary>
        public static string GetParameterName(string name)
        {
            return "@" + name;
        }

        /// <summary>
        /// A SQL text command on the device's current connection.
        /// </summary>
        public static IGenericCommand CreateSqlStringCommand(IGenericDevice device, string commandText)
        {
            // Checked before the device is touched, so a null device fails here rather than on the
            // GenericConnection access.
            if (device == null) throw DataExceptionManager.ArgumentNull("device");

            // The command is built by the device's connection object, not by this class.
            return device.GenericConnection.CreateSqlStringCommand(commandText);
        }

        /// <summary>
        /// The parameters in the order they were appended.
        /// </summary>
        public GenericCommandParameterCollection GenericParameters => _genericParameters;

        #region parameter handling

        public void AppendInParameter(string name, Type dataType)
        {
            // Passes size 0 and a null value on. Both convenience overloads end in the virtual
            // four-argument one, so an override of that one sees every in-parameter.
            AppendInParameter(name, dataType, 0, null);
        }

        public void AppendInParameter(string name, Type dataType, object value)
        {
            AppendInParameter(name, dataType, 0, value);
        }

        public virtual void AppendInParameter(string name, Type dataType, int size, object value)
        {
            _genericParameters.AppendInParameter(name, dataType, size, value);
        }

        public void AppendOutParameter(string name, Type dataType)
        {
            // Size 0 is passed on, and the call routes through the virtual overload as
            // AppendInParameter does.
            AppendOutParameter(name, dataType, 0);
        }

        public virtual void AppendOutParameter(string name, Type dataType, int size)
        {
            _genericParameters.AppendOutParameter(name, dataType, size);
        }

        public virtual void ClearParameters()
        {
            _genericParameters.Clear();
        }

        public virtual object GetParameterValue(string fieldName)
        {
            // Returns the Value currently held by the named parameter in the collection.
            return _genericParameters[fieldName].Value;
        }

        #endregion

        #region miscellaneous

        public string CommandText
        {
            get { return _commandText; }
            set { _commandText = value; }
        }

        public GenericCommandType CommandType => _commandType;

        public abstract string DynamicSql { get; }

        public abstract IGenericCommand Clone();

        public bool UseEnhancedTimeout { get; set; }

        public GenericCommandBehaviour Behaviour { get; set; }

        #endregion

        #region execution

        public abstract void Prepare();

        /// <summary>
        /// Without values the parameters keep the values they were given when appended.
        /// </summary>
        public int ExecuteNonQuery()
        {
            // The null literal binds to the params array itself, so the implementation receives a
            // null array, not an array holding one null element.
            return ExecuteNonQuery(null);
        }

        public abstract int ExecuteNonQuery(params object[] parameterValues);

        public GenericCommandExecuteResult TryExecuteNonQuery()
        {
            return TryExecuteNonQuery(null);
        }

        public GenericCommandExecuteResult TryExecuteNonQuery(params object[] parameterValues)
        {
            try
            {
                // The result carries this command together with the count returned by the
                // execution.
                return new GenericCommandExecuteResult(this, ExecuteNonQuery(parameterValues));
            }
            catch (Exception ex)
            {
                // Any exception from the execution is caught, whatever its type, and returned in
                // the result instead of propagating.
                return new GenericCommandExecuteResult(ex);
            }
        }

        public IGenericReader ExecuteReader()
        {
            // GenericReaderBehaviour.None is used by every reader overload that omits a behaviour.
            return ExecuteReader(GenericReaderBehaviour.None, null);
        }

        public IGenericReader ExecuteReader(params object[] parameterValues)
        {
            return ExecuteReader(GenericReaderBehaviour.None, parameterValues);
        }

        public IGenericReader ExecuteReader(GenericReaderBehaviour behaviour)
        {
            return ExecuteReader(behaviour, null);
        }

        public abstract IGenericReader ExecuteReader(GenericReaderBehaviour behaviour, params object[] parameterValues);

        public GenericCommandReaderResult TryExecuteReader()
        {
            return TryExecuteReader(GenericReaderBehaviour.None, null);
        }

        public GenericCommandReaderResult TryExecuteReader(params object[] parameterValues)
        {
            return TryExecuteReader(GenericReaderBehaviour.None, parameterValues);
        }

        public GenericCommandReaderResult TryExecuteReader(GenericReaderBehaviour behaviour)
        {
            return TryExecuteReader(behaviour, null);
        }

        public GenericCommandReaderResult TryExecuteReader(GenericReaderBehaviour behaviour, params object[] parameterValues)
        {
            try
            {
                // Only the reader is wrapped here; unlike TryExecuteNonQuery, no reference to this
                // command goes into the result.
                return new GenericCommandReaderResult(ExecuteReader(behaviour, parameterValues));
            }
            catch (Exception ex)
            {
                // Exceptions of every type end up in the result, as in TryExecuteNonQuery.
                return new GenericCommandReaderResult(ex);
            }
        }

        #endregion
    }
}
