/*
 * Declares what the client side offers the host: creating the client from a callback object,
 * opening and handing out a connection, reading properties, checking signatures, and prompting the
 * user through messages and input. Being IDisposable, it is disposed by whoever owns it.
 */
using System;

namespace Renlarex.OfficeLine.Shared
{
    public interface IClientCallback : IDisposable
    {
        void Create(object callback);

        bool OpenConnection(string connectionString, string userId, string password, string linkedTablesList);

        object GetConnection();

        string GetProperty(string name);

        bool VerifySignatures(string applicationId);

        short ShowMessage(string message, short buttons, short icon, short defaultValue);

        object SendMessage(string messageId, object param1, object param2, object param3, object param4);

        object SendMessage(string messageId, ref Array param);

        string QueryInput(string prompt, string title, string defaultValue);

        bool SupportsClientConnection { get; }

    }
}
