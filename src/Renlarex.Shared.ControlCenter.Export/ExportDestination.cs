namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Chooses the output target for Export and QuickExport.
    /// </summary>
    public enum ExportDestination
    {
        Printer,
        Csv,
        Pdf,
        Email,
        // 024 PartExport: the print preview shown by the host.
        Preview
    }
}
