namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Supplemental Informationen zur Formatierung des Berichtes (zb Fußzeile)
    /// </summary>
    public interface IPageSupplemental
    {
        #region Properties

        /// <summary>
        /// Gets or sets the Title of Mandant/Customer
        /// </summary>
        /// <value>The Title of Mandant/Customer</value>
        string MandantBezeichnung { get; set; }

        /// <summary>
        /// Gets or sets the ID of the Mandant/Costumer
        /// </summary>
        /// <value>The Mandant/Costumer Id</value>
        int Mandant { get; set; }

        /// <summary>
        /// Gets or sets the Bericht/Report (Id of the Export)
        /// </summary>
        /// <value>The Bericht/Report</value>
        string Bericht { get; set; }

        /// <summary>
        /// Gets or sets the Headline of the Report
        /// </summary>
        /// <value>The Headline of the Report</value>
        string Headline { get; set; }

        /// <summary>
        /// Gets or sets the User who is exporting the Report
        /// </summary>
        /// <value>The Benutzer</value>
        string Benutzer { get; set; }

        /// <summary>
        /// Gets or sets the User's Custom DisplayName (Login Name may differ)
        /// </summary>
        /// <value>The Benutzer</value>
        string BenutzerDisplayName { get; set; }

        /// <summary>
        /// Gets or sets the format of the page numbers
        ///   SeiteN   -> "Seite x" 
        ///   SeiteNvonM -> "Seite x of y"
        /// </summary>
        /// <value>The page number format setting</value>
        PageNumberFormat PageNumberFormat { get; set; }
        #endregion
    }
}
