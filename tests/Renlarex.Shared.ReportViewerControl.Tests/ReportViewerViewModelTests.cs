/*
 * Tests report preview start-up on ReportViewerViewModel, ReportingClient and ReportEventService.
 * The first two tests point XDG_CONFIG_HOME at a fresh temp folder and restore and delete it in
 * finally. One expects OnError when the client executable is absent next to the assembly. The
 * other writes a shell script under the client's name, opens twice while it runs, and expects
 * OnClose with the script's exit code. The last checks that a designer-preview handler's
 * PreviewInfo comes back through RaiseDesignerPreview's out parameters.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Security;
using System.Threading;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Shared.ReportViewerControl.Communication;
using Xunit;

namespace Renlarex.Shared.ReportViewerControl.Tests
{
    /// <summary>
    /// The report preview of <see cref="ReportViewerViewModel"/>: the external reporting client
    /// (a host program, not in the tree) is started beside this part's assembly.
    /// </summary>
    public class ReportViewerViewModelTests
    {
        [Fact]
        public void OpenReport_StartsTheReportingClientWhoseAbsenceEndsInTheErrorEvent()
        {
            // The client's parameter file and the protected password's key go under the
            // application data folder, which Mono takes from XDG_CONFIG_HOME.
            var dir = Path.Combine(Path.GetTempPath(), "rvvm-" + Guid.NewGuid().ToString("N"));
            // The old value is kept to restore it in finally. If it was unset this is null, and
            // setting null removes the variable again.
            var previous = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME");
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", dir);
            try
            {
                using (var viewModel = new ReportViewerViewModel())
                {
                    Exception error = null;
                    viewModel.OnError += (s, e) => error = e.Value;
                    var password = new SecureString();
                    foreach (var c in "geheim") password.AppendChar(c);

                    viewModel.OpenReport(ReportingApplicationEnum.ControlCenterReports, "http://127.0.0.1:1/sdata/ol/ControlCenterData/db", "anna", password, "CC", true, "RPT1", new NamedParameters(), "de", false, true, string.Empty);

                    // This precondition makes sure the failure comes from the missing client file.
                    Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(typeof(ReportViewerViewModel).Assembly.Location), "Renlarex.Shared.Reporting.Client.exe")));
                    // Process start failures surface as Win32Exception. The stack trace check ties
                    // the error to ReportingClient.Open.
                    Assert.IsType<Win32Exception>(error);
                    Assert.Contains("ReportingClient.Open", error.StackTrace);
                    Assert.True(viewModel.HasErrors);
                }
            }
            finally
            {
                Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", previous);
                // The folder exists only if something wrote into it, so it is checked before
                // deleting.
                if (Directory.Exists(dir))
                    Directory.Delete(dir, true);
            }
        }

        [Fact]
        public void ClientOpen_ASecondOpenBeforeTheFirstClientHasAWindowWatchesTheNewClient()
        {
            var dir = Path.Combine(Path.GetTempPath(), "rvvm-" + Guid.NewGuid().ToString("N"));
            var previous = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME");
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", dir);
            try
            {
                // A stand-in client that shows no window (so a request to close its window does
                // not end it), marks that it is up and ends with exit code 3.
                Directory.CreateDirectory(dir);
                var exe = Path.Combine(dir, "Renlarex.Shared.Reporting.Client.exe");
                // The script ignores SIGTERM (trap '' TERM), so a terminate request does not end
                // it. It creates "<script>.up" as a sign it is running, waits 2 s and exits with
                // code 3.
                File.WriteAllText(exe, "#!/bin/sh\ntrap '' TERM\ntouch \"$0.up\"\nsleep 2\nexit 3\n");
                // The script must be executable before Open starts it, so chmod is awaited.
                Process.Start("chmod", "+x " + exe).WaitForExit();

                using (var client = new ReportingClient())
                {
                    Exception error = null;
                    var exitCode = -1;
                    var closed = new ManualResetEventSlim();
                    client.OnViewerError += (s, e) => error = e.Value;
                    client.OnClose += (s, e) => { exitCode = e.Value; closed.Set(); };
                    var password = new SecureString();
                    foreach (var c in "geheim") password.AppendChar(c);

                    // The folder holding the script is passed to Open with tracking id "t-1".
                    client.Open("view", "t-1", dir, "http://127.0.0.1:1/sdata/ol/ControlCenterData/db", "anna", password, "CC", "de", "RPT1", new NamedParameters(), ReportingApplicationEnum.ControlCenterReports, false);
                    // Waits up to 50 × 100 ms = 5 s for the marker, so the second Open comes while
                    // the first script runs.
                    for (var i = 0; i < 50 && !File.Exists(exe + ".up"); i++) Thread.Sleep(100);
                    client.Open("view", "t-2", dir, "http://127.0.0.1:1/sdata/ol/ControlCenterData/db", "anna", password, "CC", "de", "RPT1", new NamedParameters(), ReportingApplicationEnum.ControlCenterReports, false);

                    Assert.Null(error);
                    // Waits up to 10 s for OnClose. The script's 2 s run fits inside that.
                    Assert.True(closed.Wait(10000));
                    // Exit code 3 shows that OnClose reports a script process ending on its own.
                    Assert.Equal(3, exitCode);
                }
            }
            finally
            {
                Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", previous);
                if (Directory.Exists(dir))
                    Directory.Delete(dir, true);
            }
        }

        [Fact]
        public void EventServiceDesignerPreview_HandsTheHandlersPreviewBackToTheClient()
        {
            var service = new ReportEventService();
            // The handler answers by setting e.Value. RaiseDesignerPreview must copy that
            // PreviewInfo into its out parameters.
            service.OnDesignerPreview += (s, e) => e.Value = new PreviewInfo { Success = true, PreviewData = new byte[] { 37, 80, 68, 70 } };
            bool success;
            byte[] previewData, exception;

            service.RaiseDesignerPreview(null, "application/pdf", out success, out previewData, out exception);

            Assert.True(success);
            Assert.Equal(new byte[] { 37, 80, 68, 70 }, previewData);
        }
    }
}
