/*
 * Forwards logging calls to native ETW provider functions in SafeNativeMethods, through two
 * ILogWriter implementations that differ in how the provider is tracked. LogWriter2000 uses the
 * process-wide provider entry points, ignores every handle argument and returns 0 from Initialize.
 * LogWriterVista keeps the handle returned by InitializeProvider2 and passes it to each later
 * call. Initialize is expected to run first, and its result is fed into the other methods.
 */
using Renlarex.Core.Logging.ETW;
using System;

namespace Renlarex.Core.Diagnostics.ETW
{
    internal class LogWriter2000 : ILogWriter
    {
        public UInt64 Initialize(String providerID)
        {
            SafeNativeMethods.InitializeProvider(providerID);
            // The start entry is written right after the provider is set up, so it is the first
            // entry of every session from this writer.
            SafeNativeMethods.WriteLogEntry("ETW Logging gestartet", (Int32)TraceLevel.Info);

            return 0;
        }

        public void Uninitialize(UInt64 handle)
        {
            SafeNativeMethods.UninitializeProvider();
        }

        public void RegisterComponent(UInt64 handle, String componentName)
        {
            // The component name is framed with asterisks in an Info entry so that component
            // boundaries stand out in the log.
            String message = "**********" + componentName + "***********";
            SafeNativeMethods.WriteLogEntry(message, (Int32)TraceLevel.Info);
        }

        public void WriteMessage(UInt64 handle, String entry, TraceLevel level)
        {
            SafeNativeMethods.WriteLogEntry(entry, (Int32)level);
        }

        public void Close(UInt64 handle)
        {
            // The closing entry is written while the provider is still initialized; Uninitialize
            // in this class writes no such entry.
            SafeNativeMethods.WriteLogEntry("ETW Logging closed", (Int32)TraceLevel.Info);
            SafeNativeMethods.UninitializeProvider();
        }

        public bool ShouldTrace(UInt64 handle, ProviderLevel level)
        {
            // Levels cross to native code as their plain int values.
            return SafeNativeMethods.ShouldTrace((int)level);
        }

    }

    internal class LogWriterVista : ILogWriter
    {
        public UInt64 Initialize(String providerID)
        {
            return SafeNativeMethods.InitializeProvider2(providerID);
        }

        public void Uninitialize(UInt64 handle)
        {
            SafeNativeMethods.UninitializeProvider2(handle);
        }

        public void RegisterComponent(UInt64 handle, String componentName)
        {
            String message = "**********" + componentName + "***********";
            SafeNativeMethods.WriteLogEntry2(handle, message, (Int32)TraceLevel.Info);
        }

        public void WriteMessage(UInt64 handle, String entry, TraceLevel level)
        {
            SafeNativeMethods.WriteLogEntry2(handle, entry, (Int32)level);
        }

        public void Close(UInt64 handle)
        {
            SafeNativeMethods.UninitializeProvider2(handle);
        }

        public bool ShouldTrace(UInt64 handle, ProviderLevel level)
        {
            return SafeNativeMethods.ShouldTrace2(handle, (int)level);
        }
    }
}
