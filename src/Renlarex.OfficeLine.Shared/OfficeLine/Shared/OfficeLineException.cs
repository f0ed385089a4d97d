/*
 * Base exception for the library. Constructors given a nonzero error number validate it and store
 * VbObjectError plus that number as HResult. Every constructor, the serialization one included,
 * logs the message, the stack trace and any inner exception through Logger.
 */
using System;
using System.Runtime.Serialization;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Shared.Properties;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Shared
{
    [Serializable]
    public class OfficeLineException : System.Exception
    {
        public OfficeLineException()
            { Log(); }

        public OfficeLineException(int errorNumber)
        {
            // Zero means no error number: validation is skipped and HResult keeps the base
            // exception's value.
            if (errorNumber != 0)
            {
                OfficeLineException.ValidateErrorNumber(errorNumber);
                HResult = Renlarex.Core.Tools.Info.VbObjectError + errorNumber;
            }

            Log();
        }

        public OfficeLineException(string message)
            : base(message) { Log(); }

        public OfficeLineException(int errorNumber, string message)
            : base(message)
        {
            if (errorNumber != 0)
            {
                OfficeLineException.ValidateErrorNumber(errorNumber);
                HResult = Renlarex.Core.Tools.Info.VbObjectError + errorNumber;
            }

            Log();
        }

        public OfficeLineException(string message, System.Exception innerException)
            : base(message, innerException) { Log(); }

        public OfficeLineException(int errorNumber, string message, System.Exception innerException)
            : base(message, innerException)
        {
            if (errorNumber != 0)
            {
                OfficeLineException.ValidateErrorNumber(errorNumber);
                HResult = Renlarex.Core.Tools.Info.VbObjectError + errorNumber;
            }

            Log();
        }

        protected OfficeLineException(SerializationInfo info, StreamingContext context)
            : base(info, context) {
            Log();
        }

        /// <summary>
        /// Returns the combined HResult, not the raw number: an exception built with 1100 reports
        /// VbObjectError + 1100.
        /// </summary>
        public int ErrorNumber
        {
            get { return HResult; }
        }

        /// <summary>
        /// Rejects 0 to 512 and 16382 to 16639 inclusive, throwing ArgumentOutOfRangeException from
        /// inside the constructor in place of the exception being built.
        /// </summary>
        private static void ValidateErrorNumber(int errorNumber)
        {
            if (errorNumber >= 0 && errorNumber <= 512)
            {
                throw new ArgumentOutOfRangeException("errorNumber");
            }

            if (errorNumber >= 16382 && errorNumber <= 16639)
            {
                throw new ArgumentOutOfRangeException("errorNumber");
            }
        }

        /// <summary>
        /// Runs during construction, so each instance is logged once whether or not it is ever
        /// thrown.
        /// </summary>
        private void Log()
        {
            Logger.LogInformation("OfficeLineException Number {0}, Details: {1}, {2}.", this.ErrorNumber, this.Message, this.StackTrace);

            if (this.InnerException != null)
            {
                Logger.LogInformation("InnerException details: {0}, {1}. ", this.InnerException.Message ,this.InnerException.StackTrace);
            }
        }
    }
}
