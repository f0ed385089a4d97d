/*
 * A command that holds SQL text or a stored procedure name together with its parameters.
 * Parameters are appended as in or out parameters, then the command runs as a non-query or as a
 * reader. Each execution comes with a Try form that returns a result object, and the params
 * overloads pass values with the call. Clone returns another command, and UseEnhancedTimeout is
 * the same kind of flag that DataConnectionSettings.GetTimeout takes.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;

    public interface IGenericCommand
    {
        #region parameter handling

        /// <summary>
        /// The in overloads add a value and then a size; the value-less form is for parameters
        /// filled later.
        /// </summary>
        void AppendInParameter(string name, Type dataType);
        void AppendInParameter(string name, Type dataType, object value);
        void AppendInParameter(string name, Type dataType, int size, object value);
        void AppendOutParameter(string name, Type dataType, int size);
        void AppendOutParameter(string name, Type dataType); // wird für Bit benutzt, durch Oracle-String0/1 ersetzt

        void ClearParameters();
        object GetParameterValue(String fieldName);

        #endregion parameter handling

        #region miscelaneous 

        string CommandText { get; set; }
        /// <summary>
        /// CommandType has no setter here; IGenericConnection.CreateCommand takes the type as an
        /// argument.
        /// </summary>
        GenericCommandType CommandType { get; }
        string DynamicSql { get; }
        IGenericCommand Clone();
        bool UseEnhancedTimeout { get; set; }
        GenericCommandBehaviour Behaviour { get; set; }
        #endregion miscelaneous 

        #region execution

        void Prepare();

        int ExecuteNonQuery();
        int ExecuteNonQuery(params object[] parameterValues);
        GenericCommandExecuteResult TryExecuteNonQuery();
        GenericCommandExecuteResult TryExecuteNonQuery(params object[] parameterValues);

        IGenericReader ExecuteReader();
        IGenericReader ExecuteReader(params object[] parameterValues);
        /// <summary>
        /// The behaviour overloads take GenericReaderBehaviour flags, which can be combined.
        /// </summary>
        IGenericReader ExecuteReader(GenericReaderBehaviour behaviour);
        IGenericReader ExecuteReader(GenericReaderBehaviour behaviour, params object[] parameterValues);
        GenericCommandReaderResult TryExecuteReader();
        GenericCommandReaderResult TryExecuteReader(params object[] parameterValues);
        GenericCommandReaderResult TryExecuteReader(GenericReaderBehaviour behaviour);
        GenericCommandReaderResult TryExecuteReader(GenericReaderBehaviour behaviour, params object[] parameterValues);
        #endregion execution
    }
}
