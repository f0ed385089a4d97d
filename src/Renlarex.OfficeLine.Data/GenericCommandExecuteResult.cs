using System;
using System.Data.SqlClient;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Context information about command execution.
    /// </summary>
    [Serializable]
    public class GenericCommandExecuteResult : IDataAccessResult<IGenericCommand>
    {
        /*=====================================================================
        * Fields
        *===================================================================*/
        private IGenericCommand _command;
        /// <summary>
        /// Left null by the default constructor; callers must set State before reading it.
        /// </summary>
        private IDataAccessResultState _state;

        /*=====================================================================
        * Constructors
        *===================================================================*/
        /// <summary>
        /// Default constructor
        /// </summary>
        public GenericCommandExecuteResult()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see 
        /// cref="GenericCommandExecuteResult">GenericCommandExecuteResult</see>
        /// </summary>
        /// <param name="command"></param>
        /// <param name="recordsAffected"></param>
        public GenericCommandExecuteResult(IGenericCommand command, int recordsAffected)
        {
            // Success results carry the command so callers can read output parameters from it.
            _command = command;
            // The affected-row count goes into the state, not into this object.
            _state = DataAccessResultState.Succeeded(recordsAffected);
        }

        /// <summary>
        /// Initializes a new instance of the <see 
        /// cref="GenericCommandExecuteResult">GenericCommandExecuteResult</see>
        /// </summary>
        /// <param name="ex"></param>
        public GenericCommandExecuteResult(Exception ex)
        {
            // On failure no command is kept, so ReturnedResult stays null.
            _state = DataAccessResultState.FailedOnException(ex);
        }

        /*=====================================================================
        * IDataAccessResult<IGenericCommand> Implementation
        *===================================================================*/
        /// <summary>
        /// Context of instance execution
        /// </summary>
        public IGenericCommand ReturnedResult
        {
            get { return _command; }
            set { _command = value; }
        }

        /// <summary>
        ///  Run state
        /// </summary>
        public IDataAccessResultState State
        {
            get { return _state; }
            set { _state = value; }
        }
    }
}
