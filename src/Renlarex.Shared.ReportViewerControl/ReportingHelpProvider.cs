using System;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using static Renlarex.Settings.OfficeLine.ConfigurationService;

namespace Renlarex.Shared.ReportViewerControl
{
    /// <summary>
    /// The F1 help of the Windows Forms viewer and designer: the compiled help file of the
    /// application (viewer) or of the report designer, or the online help when the file is
    /// missing or the remote registry asks for it (Options\OnlineHilfe), as
    /// <see cref="ReportingHelpProviderWpf"/> finds it.
    /// </summary>
    public class ReportingHelpProvider : HelpProvider
    {
        private const string HelpUrl = "http://help.example/onlinehilfe/{0}/{1}/{2}/hh_start.htm{3}";

        /// <summary>
        /// Points the help at the application folder ("Abf", "Rewe") for the action ("view",
        /// "design").
        /// </summary>
        public void SetNamespace(string applicationId, string action)
        {
            var onlineHelp = false;
            try
            {
                var value = ConfigurationAccess.RemoteRegistry.QueryValue("Options", "OnlineHilfe", 0);
                onlineHelp = value != null && value.ToString() != "0";
            }
            catch
            {
            }

            string helpFile = null;
            string url = null;
            var path = Path.GetDirectoryName(Assembly.GetAssembly(typeof(ReportingHelpProvider)).Location) ?? string.Empty;
            if ("design".Equals(action))
            {
                url = string.Format(HelpUrl, "ol", "80", "Renlarex.Shared.ReportDesigner", "");
                helpFile = Path.Combine(path, "Renlarex.Shared.ReportDesigner.chm");
            }
            else if ("view".Equals(action))
            {
                url = string.Format(HelpUrl, "ol", "80", applicationId, "#IDH_frmSysReport.htm");
                var parent = Path.GetDirectoryName(path) ?? path;
                helpFile = Path.Combine(parent, applicationId ?? string.Empty, "ol" + applicationId + "80.chm");
            }

            HelpNamespace = onlineHelp || helpFile == null || !File.Exists(helpFile) ? url : helpFile;
        }
    }
}
