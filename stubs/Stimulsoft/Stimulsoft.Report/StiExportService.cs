// Stand-in for the export services of Stimulsoft.Report (Stimulsoft Reports).
namespace Stimulsoft.Report.Export
{
    public abstract class StiExportService
    {
        public abstract string DefaultExtension { get; }
        public abstract string ExportNameInMenu { get; }
        public abstract StiExportFormat ExportFormat { get; }
    }

    public class StiPdfExportService : StiExportService
    {
        public override string DefaultExtension { get { return "pdf"; } }
        public override string ExportNameInMenu { get { return "Adobe PDF File..."; } }
        public override StiExportFormat ExportFormat { get { return StiExportFormat.Pdf; } }
    }

    public abstract class StiImageExportService : StiExportService
    {
    }

    public abstract class StiDataExportService : StiExportService
    {
    }

    public enum StiPdfComplianceMode
    {
        None,
        PdfA1,
        PdfA2,
        PdfA3
    }
}
