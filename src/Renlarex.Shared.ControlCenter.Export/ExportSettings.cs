using System.Windows.Controls;

namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Print and export settings of one export: the page texts (report, headline, user, client)
    /// and the layout options the preview shows and reports back through ConfigurationChanged.
    /// </summary>
    public class ExportSettings : IPageSupplemental
    {
        public ExportSettings()
        {
            CopyCount = 1;
            FontSize = 8;
            PageOrientation = Orientation.Vertical;
            PageNumberFormat = PageNumberFormat.SeiteN;
            WerteListe = WertelistenType.WerteListeUndDiagramm;
        }

        #region IPageSupplemental

        public string MandantBezeichnung { get; set; }

        public int Mandant { get; set; }

        public string Bericht { get; set; }

        public string Headline { get; set; }

        public string Benutzer { get; set; }

        public string BenutzerDisplayName { get; set; }

        public PageNumberFormat PageNumberFormat { get; set; }

        #endregion

        /// <summary>
        /// True in a managed-service (SOOE) session.
        /// </summary>
        public bool IsSOOE { get; set; }

        public short CopyCount { get; set; }

        public string PrinterName { get; set; }

        /// <summary>
        /// Scales the table down so that all columns fit the page width.
        /// </summary>
        public bool Fit2Height { get; set; }

        public bool FixedColumnWidths { get; set; }

        public double FontSize { get; set; }

        public bool HasAlternatingRows { get; set; }

        public bool HasColumnLines { get; set; }

        public bool HasRowLines { get; set; }

        public WertelistenType WerteListe { get; set; }

        /// <summary>
        /// Vertical is portrait, Horizontal landscape.
        /// </summary>
        public Orientation PageOrientation { get; set; }

        /// <summary>
        /// Opens a created PDF file afterwards.
        /// </summary>
        public bool OpenFile { get; set; }

        /// <summary>
        /// Text of a full-text search the data was filtered with; printed under the headline.
        /// </summary>
        public string FullTextSearch { get; set; }

        /// <summary>
        /// Note printed when not all rows were loaded.
        /// </summary>
        public string HasMoreDataHint { get; set; }
    }
}
