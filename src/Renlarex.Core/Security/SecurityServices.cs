/*
 * Calls the native security services Execute entry with a command name and up to three text
 * arguments, and collects the native answer in a 1024-character buffer. VerifySignature turns the
 * returned numeric code into a VerificationState, while GetHash and GetEncryptedHash return the
 * buffer text as it is. Preload forces the static setup of the native wrapper class so the library
 * is loaded before the first call.
 */
using System.Text;

namespace Renlarex.Core.Security
{
    public class SecurityServices
    {
        #region SecurityServices execute constants

        /// <summary>
        /// Both the StringBuilder capacity and the length passed by reference start from this
        /// value, so the native side is told the buffer has this size.
        /// </summary>
        private const int    DefaultBufferLength   = 1024;
        private const string SignatureVerifyFile   = "Signature.VerifyFile";
        private const string MD5Createhash         = "MD5.CreateHash";
        private const string MD5CreateEncryptedHash = "MD5.CreateEncryptedHash";

        #endregion SecurityServices execute constants

        #region SecurityServices execute return codes

        /// <summary>
        /// Member values are shifted by one from the native codes: None is 0 and stands for an
        /// unknown result, while native code 0 means success. A native code therefore cannot be
        /// cast to this enum directly.
        /// </summary>
        public enum VerificationState
        {
            None = 0,
            Success,
            FileNotFound,
            InvalidFileType,
            Error,
            InvalidSignature
        }

        #endregion SecurityServices execute return codes

        #region Public Methods

        public VerificationState VerifySignature(string fileName, string key)
        {
            int bufferLength   = DefaultBufferLength;
            var resultBuffer = new StringBuilder(bufferLength);

            // The handle argument is 0 and the spare fourth argument is an empty string; the
            // outcome is taken from the buffer text.
            SafeNativeMethods.Execute(0, SignatureVerifyFile, fileName, key, "", resultBuffer, ref bufferLength);

            return ConvertVerifySignatureResult(resultBuffer);
        }

        public string GetHash(string data)
        {
            int bufferLength   = DefaultBufferLength;
            var resultBuffer = new StringBuilder(bufferLength);

            SafeNativeMethods.Execute(0, MD5Createhash, data, "", "", resultBuffer, ref bufferLength);

            return resultBuffer.ToString();
        }

        public string GetEncryptedHash(string data, string password)
        {
            int bufferLength   = DefaultBufferLength;
            var resultBuffer = new StringBuilder(bufferLength);

            SafeNativeMethods.Execute(0, MD5CreateEncryptedHash, data, password, "", resultBuffer, ref bufferLength);

            return resultBuffer.ToString();
        }

        #endregion Public Methods

        #region Public Static Methods

        public static void Preload()
        {
            //Run not needed if VisualC++ libraries are installed (visual c++ dependencies are well configured).
            System.Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(typeof(SafeNativeMethods).TypeHandle);
        }

        #endregion Public Static Methods

        #region Other Private Methods

        private VerificationState ConvertVerifySignatureResult(StringBuilder resultBuffer)
        {
            string s = resultBuffer.ToString();
            int resultValue;
            VerificationState returnValue = VerificationState.None;
            // Text that is not an integer, including an empty buffer, stays None. Example: "4"
            // maps to InvalidSignature, whose enum value is 5.
            if (int.TryParse(s, out resultValue))
            {
                switch (resultValue)
                {
                    case 0:
                        returnValue = VerificationState.Success;
                        break;
                    case 1:
                        returnValue = VerificationState.FileNotFound;
                        break;
                    case 2:
                        returnValue = VerificationState.InvalidFileType;
                        break;
                    case 3:
                        returnValue = VerificationState.Error;
                        break;
                    case 4:
                        returnValue = VerificationState.InvalidSignature;
                        break;
                    // Codes outside 0 to 4 also give None.
                    default:
                        returnValue = VerificationState.None;
                        break;
                }
            }

            return returnValue;
        }

        #endregion Other Private Methods
    }
}
