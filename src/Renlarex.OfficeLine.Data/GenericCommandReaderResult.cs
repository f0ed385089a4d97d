using System;
using System.Data;
using System.Data.SqlClient;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Reader and state result of a SELECT command.
    /// </summary>
    [Serializable]
    public class GenericCommandReaderResult : IDataAccessResult<IGenericReader>, IDisposable
    {
        /*=====================================================================
        * Fields
        *===================================================================*/
        private IGenericReader _reader;
        private IDataAccessResultState _state;

        /*=====================================================================
        * Constructors
        *===================================================================*/
        /// <summary>
        /// Default constructor
        /// </summary>
        public GenericCommandReaderResult()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see 
        /// cref="GenericCommandReaderResult">GenericCommandReaderResult</see>.
        /// </summary>
        /// <param name="reader"></param>
        public GenericCommandReaderResult(IGenericReader reader)
        {
            _reader = reader;
            // The state records 1 when the reader has rows and 0 otherwise, not an actual row
            // count; a null reader throws here.
            _state = DataAccessResultState.Succeeded(reader.HasRows ? 1 : 0);
        }

        /// <summary>
        /// Initializes a new instance of the <see 
        /// cref="GenericCommandReaderResult"/>.
        /// </summary>
        /// <param name="ex"></param>
        public GenericCommandReaderResult(Exception ex)
        {
            // On failure the reader stays null, which Dispose tolerates.
            _state = DataAccessResultState.FailedOnException(ex);
        }

        /*=====================================================================
        * IDataAccessResult<IGenericReader> Implementation
        *===================================================================*/
        /// <summary>
        /// IDataReader built from query
        /// </summary>
        public IGenericReader ReturnedResult
        {
            get { return _reader; }
            set { _reader = value; }
        }

        /// <summary>
        /// State of query execution
        /// </summary>
        public IDataAccessResultState State
        {
            get { return _state; }
            set { _state = value; }
        }

        /*=====================================================================
        * IDisposable Implementation
        *===================================================================*/
        /// <summary>
        /// Disposes the reader
        /// </summary>
        public void Dispose()
        {
            // There is no finalizer here; SuppressFinalize follows the standard pattern so
            // subclasses adding one stay correct.
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Disposes the reader when called from Dispose
        /// </summary>
        /// <param name="disposing"></param>
        protected virtual void Dispose(bool disposing)
        {
            if (disposing)
            {
                // Disposing the result disposes the reader it holds, so do not keep using the
                // reader after disposing this result.
                if (_reader != null)
                    _reader.Dispose();
            }
        }
    }
}
