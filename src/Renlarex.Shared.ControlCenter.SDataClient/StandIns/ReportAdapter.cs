// Stand-in for the reporting document creator of the product's reporting library, which is not in
// the tree: only the members ClientCore.InitReportingAsync calls. It is reached only past the
// light-version check, which refuses here; creating a document fails.
using System;
using System.Threading.Tasks;
using Renlarex.Shared.RealTimeData.Common;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
    internal class ReportAdapter : IDisposable
    {
        internal class CreatePdfResult
        {
            public string Status { get; set; }
        }

        public void InitContext(ApplicationContext context)
        {
            if (context == null) throw new ArgumentNullException("context");
        }

        public Task<CreatePdfResult> CreatePdf(string name, string template, string data)
        {
            throw new NotSupportedException("The reporting document creator is not part of this program.");
        }

        public void Dispose()
        {
        }
    }
}
