/*
 * Signals an invalid license with a fixed default message, optionally wrapping a cause or
 * appending an element and reason.
 */
using System;

namespace Renlarex.Shared.RealTimeData.Common.Exceptions
{
    [Serializable]
    public class InvalidLicenseException : RealTimeDataException
    {
        public const string DefaultMessage = "Ungültige Lizenz.";

        public InvalidLicenseException()
            : base(DefaultMessage)
        {
        }

        public InvalidLicenseException(Exception innerException)
            : base(DefaultMessage, innerException)
        {
        }

        /// <summary>
        /// The detail part is added unless both arguments are null or empty; one empty argument
        /// still adds it, e.g. element X with no reason gives the message plus (Element: X,
        /// Ursache: ).
        /// </summary>
        public InvalidLicenseException(string elementName, string reason)
            : base(DefaultMessage + (string.IsNullOrEmpty(elementName) && string.IsNullOrEmpty(reason)
                ? ""
                : " (Element: " + elementName + ", Ursache: " + reason + ")"))
        {
        }
    }
}
