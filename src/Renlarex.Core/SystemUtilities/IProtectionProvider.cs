namespace Renlarex.Core.SystemUtilities
{
    public interface IProtectionProvider
    {
        string DecryptString(string inputString, string obfuscation);
        string EncryptString(string inputString, string obfuscation);
    }
}
