// The desktop client's COM type library OLSysIClient80 (the product's own interface definitions),
// written with the members that ClientCallback calls. The desktop client implements the handler;
// the type library's interface ids are not part of this tree, so these definitions carry none.
using System;

namespace OLSysIClient80
{
    [Flags]
    public enum SupportedOptionsEnum
    {
        ClientSupportedDataConnection = 1
    }

    public interface _IClientCallbackHandler
    {
        SupportedOptionsEnum lSupportedOptions { get; }

        bool bOpenConnection(string connectionString, string userId, string password, string linkedTablesList);

        object oGetConnection();

        string sGetProperty(string name);

        bool bVerifySignatures(string applicationId);

        short nShowMessage(string message, short buttons, short icon);

        object vntSendMessage(string messageId, object param1, object param2, object param3, object param4);

        object vntSendMessageExt(string messageId, ref Array param);

        string QueryInput(string prompt, string title, string defaultValue);

        bool bAllocTables(string tables);

        string sCreateSpt(string name, string sql, bool useExtendedTimeout);
    }

    /// <summary>
    /// The handler class of the type library; its members are those of its default interface.
    /// </summary>
    public interface IClientCallbackHandler : _IClientCallbackHandler
    {
    }
}
