/*
 * Builds the exceptions thrown by the internal security classes. Each factory method formats a
 * message, wraps it in its own exception type, logs the full exception text through TraceException
 * and returns the exception, leaving the throw to the caller. MarshalHelper holds a single
 * null-or-empty string check.
 */
using System;
using System.Diagnostics;
using System.Reflection;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Internal
{
	[DebuggerStepThrough(), DebuggerNonUserCode()]
	public sealed class MarshalHelper
	{
		internal static bool IsNullOrEmptySystemString(string value)
		{
			return string.IsNullOrEmpty(value);
		}
	}
	[DebuggerStepThrough(), DebuggerNonUserCode()]
	public sealed class SecurityExceptionManager
	{
		private static Exception TraceException(Exception e)
		{
			Logger.LogError(e.ToString(), new object[0]);
			return e;
		}
		internal static Exception GetUnauthorizedCodeAccessException(string callingAssemblyName, string additionalInfo, int callerCode)
		{
			// GetCallingAssembly runs inside this factory, so it names the assembly whose code
			// called this method, while callingAssemblyName is the one the caller passed in.
			return TraceException(new UnauthorizedCodeAccessException(string.Format("Nicht autorisierter Zugriff auf die Assembly [{0}] von [{1}]. Code: [{2}] Bitte prüfen Sie die Installation. ({3})", new object[] { Assembly.GetCallingAssembly().GetName().FullName, callingAssemblyName, callerCode, additionalInfo })));
		}
		internal static Exception GetUnauthorizedCodeAccessExceptionFormNativeCore(string message)
		{
			return TraceException(new UnauthorizedCodeAccessException(string.Format("Bitte prüfen Sie die Installation. ({0})", (message))));
		}
		internal static Exception GetSynchronizationWaitTimeoutException(string functionname)
		{
			return TraceException(new OfficeLineException(1000, string.Format("Timeout during thred synchronization. Function: {0}", functionname)));
		}

		internal static Exception GetDatabaseUserManagerProxyError(Exception ex)
		{
			// Only the text of ex, including its stack trace, reaches the new exception; ex itself
			// is not attached as an inner exception.
			return TraceException(new DatabaseUserManagerProxyException(string.Format("Der Anwender ist der Datenbank nicht zugeordnet oder hat keine Berechtigung auf die Datenbank. Message: {0}", (ex.ToString()))));
		}
	}
}
