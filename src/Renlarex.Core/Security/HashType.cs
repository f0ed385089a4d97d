/*
 * Six hash algorithm choices, SHA1 through RIPEMD160, numbered zero to five.
 */
namespace Renlarex.Core.Security
{
    public enum HashType
    { 
        SHA1,
        SHA256,
        SHA384,
        SHA512,
        MD5,
        RIPEMD160
    }
}
