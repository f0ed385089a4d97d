/*
 * Asks the native license library, through a Get call with handle -1 and a 512-character buffer,
 * for the verification state of a file checked against a key. The returned text is parsed into
 * SignatureVerificationState, and Error is returned if the call fails or the text does not parse.
 */
using System;
using System.Text;

namespace Renlarex.Core.Licensing
{
    public static class Signature
    {
        public static SignatureVerificationState Verify(string fileName, string key)
        {
            StringBuilder retValue = new StringBuilder(512);
            int retValueLength = 512;
            if (SafeNativeMethods.Get(retValue, ref retValueLength, -1, "Signature.VerificationState.File", fileName, key, null, null, null, null, null))
            {
                // Ergebnis auswerten
                SignatureVerificationState result;
                if (!Enum.TryParse(retValue.ToString(), out result))
                {
                    return SignatureVerificationState.Error;
                }
                else
                {
                    return result;
                }
            }
            else
            {
                return SignatureVerificationState.Error;
            }
        }
    }

}
