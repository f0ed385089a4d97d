/*
 * Registry call status codes: Success is zero and failures are 1 to 12, plus 20 and 100;
 * WrongDatatype is written 0x014, which is hexadecimal and equals 20, not 14.
 */
namespace Renlarex.Core.MultiUser
{
    public enum RemoteRegistryResult
    {
        Success = 0x00,
        OpenKeyFailed = 0x01,
        QueryValueFailed = 0x02,
        CreateKeyFailed = 0x03,
        SetValueFailed = 0x04,
        QueryInfoKeyFailed = 0x05,
        EnumKeyFailed = 0x06,
        BufferSizeToSmall = 0x07,
        NoSageKey = 0x08,
        DeleteKeyFailed = 0x09,
        DeleteValueFailed = 0x0a,
        EnumValueFailed = 0x0b,
        NoServerConnection = 0x0c,
        WrongDatatype = 0x014,
        UnknownError = 100,
    }
}
