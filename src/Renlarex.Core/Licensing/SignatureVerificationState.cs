/*
 * Outcomes of a signature check, where Success is zero and every failure is nonzero.
 */
namespace Renlarex.Core.Licensing
{
    public enum SignatureVerificationState
    {
        Success = 0,
        FileNotFound = 1,
        InvalidFileType = 2,
        Error = 3,
        InvalidSignature = 4
    }
}
