/*
 * Two registry root names as strings, plus an access mask held as a long.
 */
namespace Renlarex.Core.SystemUtilities
{
    internal struct RegistryConstants
    {
        public const string HKEY_LOCAL_MACHINE = "HKEY_LOCAL_MACHINE"; 

        public const string HKEY_CURRENT_USER = "HKEY_CURRENT_USER";
        public const long KEYALLACCESS = 0xF003F;
    }
}
