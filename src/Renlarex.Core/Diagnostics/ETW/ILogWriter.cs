/*
 * Internal ETW writer contract: Initialize yields a ulong handle that every other member takes.
 */
using Renlarex.Core.Logging.ETW;

namespace Renlarex.Core.Diagnostics.ETW
{
	internal interface ILogWriter
	{
		ulong Initialize(string providerID);

		void Uninitialize(ulong handle);

		void RegisterComponent(ulong handle, string componentName);

		void WriteMessage(ulong handle, string message, TraceLevel level);

		void Close(ulong handle);

		bool ShouldTrace(ulong handle, ProviderLevel level);
	}
}
