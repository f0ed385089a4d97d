/*
 * Carries the outcome of a command as a success flag, an affected row count and an error message.
 * The parameterless constructor starts with success, 0 rows and an empty, not null, message, and
 * all three values can be changed later.
 */
using System;

namespace Renlarex.OfficeLine.Data
{
    [Serializable]
    public class CommandResult
    {
        #region Private & internal fields

        private int _recordAffected;
        private bool _Ok;
        private string _errorMessage;

        #endregion

        #region Public constructors

        public CommandResult()
            : this(true, 0, string.Empty)
        {
        }

        public CommandResult(bool ok, int recordsAffected, string errorMessage)
        {
            _Ok = ok;
            _recordAffected = recordsAffected;
            _errorMessage = errorMessage;
        }
        #endregion

        #region Public properties

        public int RecordsAffected
        {
            get { return _recordAffected; }
            set { _recordAffected = value; }
        }

        public bool Ok
        {
            get { return _Ok; }
            set { _Ok = value; }
        }

        public string ErrorMessage
        {
            get { return _errorMessage; }
            set { _errorMessage = value; }
        }
        #endregion
    }
}
