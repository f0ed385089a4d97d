namespace Renlarex.Shared.RealTimeData.Common
{
    using System;
    using System.IO;

    using Renlarex.Shared.RealTimeData.Common.Exceptions;

    public static partial class ValidationHelper
    {
        /// <summary>
        /// Checks that a file name holds no character the file system forbids in file names.
        /// Like ValidateNameChars, null and empty pass, because presence is checked elsewhere.
        /// </summary>
        /// <param name="propertyName">Name of the property that is validated - needed for exception throwing</param>
        /// <param name="fileName">File name that should be validated</param>
        public static void ValidateFilenameChars(string propertyName, string fileName)
        {
            if (String.IsNullOrEmpty(fileName))
            {
                return;
            }

            if (fileName.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0)
            {
                throw new ValidationInvalidCharsException(propertyName, fileName);
            }
        }
    }
}
