using System;
using System.ComponentModel;
using System.IO;
using System.Security;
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

                    Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(typeof(ReportViewerViewModel).Assembly.Location), "Renlarex.Shared.Reporting.Client.exe")));
                    Assert.IsType<Win32Exception>(error);
                    Assert.Contains("ReportingClient.Open", error.StackTrace);
                    Assert.True(viewModel.HasErrors);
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
            service.OnDesignerPreview += (s, e) => e.Value = new PreviewInfo { Success = true, PreviewData = new byte[] { 37, 80, 68, 70 } };
            bool success;
            byte[] previewData, exception;

            service.RaiseDesignerPreview(null, "application/pdf", out success, out previewData, out exception);

            Assert.True(success);
            Assert.Equal(new byte[] { 37, 80, 68, 70 }, previewData);
        }
    }
}
