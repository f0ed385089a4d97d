/*
 * Describes how a data operation ended: a success flag, the number of affected items, a failure
 * reason and any exception caught. The static factories build the three usual shapes. Every value
 * can still be changed afterwards through the setters.
 */
using System;

namespace Renlarex.OfficeLine.Data
{
    public class DataAccessResultState : IDataAccessResultState
    {
        #region Private & internal members

        private bool _succeeded;
        private int _itemsAffected;
        private DataAccessReasonForFailure _reasonForFailure;
        private Exception _exceptionOccurred;

        #endregion

        #region Public constructors

        public DataAccessResultState()
        {
        }

        public DataAccessResultState(bool succeeded, int itemsAffected, DataAccessReasonForFailure reasonForFailure)
        {
            _succeeded = succeeded;
            _itemsAffected = itemsAffected;
            _reasonForFailure = reasonForFailure;
        }

        /// <summary>
        /// Only the reason and the exception are set, so IsSucceeded stays false and ItemsAffected
        /// stays 0.
        /// </summary>
        public DataAccessResultState(Exception exceptionOccurred)
        {
            _reasonForFailure = DataAccessReasonForFailure.Exception;
            _exceptionOccurred = exceptionOccurred;
        }

        #endregion

        #region Public static methods

        /// <summary>
        /// Succeeded(3) gives IsSucceeded true, ItemsAffected 3 and reason None.
        /// </summary>
        public static DataAccessResultState Succeeded(int itemsAffected)
        {
            return new DataAccessResultState(true, itemsAffected, DataAccessReasonForFailure.None);
        }

        /// <summary>
        /// Reports failure with 0 items and reason NothingFound, which keeps an empty result apart
        /// from an exception.
        /// </summary>
        public static DataAccessResultState NotFound()
        {
            return new DataAccessResultState(false, 0, DataAccessReasonForFailure.NothingFound);
        }

        public static DataAccessResultState FailedOnException(Exception ex)
        {
            return new DataAccessResultState(ex);
        }
        #endregion

        #region IDataAccessResultState

        public bool IsSucceeded
        {
            get { return _succeeded; }
            set { _succeeded = value; }
        }

        public int ItemsAffected
        {
            get { return _itemsAffected; }
            set { _itemsAffected = value; }
        }

        public DataAccessReasonForFailure ReasonForFailure
        {
            get { return _reasonForFailure; }
            set { _reasonForFailure = value; }
        }

        public Exception ExceptionOccurred
        {
            get { return _exceptionOccurred; }
            set { _exceptionOccurred = value; }
        }
        #endregion
    }
}
