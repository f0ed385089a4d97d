namespace Renlarex.Shared.ReportViewerControl
{
    /// <summary>
    /// Diffrent types of information, that can be shown within the report view.
    /// </summary>
    public enum ReportProgessInfoTypeEnum
    {
        /// <summary>
        /// Tracking information like IP-Address, UserId etc.
        /// </summary>
        TrackingType = 0,
        /// <summary>
        /// Diagnostics information about the common language runtime.
        /// </summary>
        DiagnosesType = 1,
        /// <summary>
        /// Various data about the connected data source.
        /// </summary>
        PreviewDataType = 2        
    }
}
