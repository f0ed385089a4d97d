using Renlarex.Shared.ControlCenter.Export.Properties;

namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Exposes a subset of the generated resource texts as public static properties, so that
    /// controls and XAML bindings outside this assembly can reach them. The generated Resources
    /// class is internal and cannot be bound to directly. Each getter reads through Resources at
    /// call time, so a change to Resources.Culture shows up on the next read. Nothing here is
    /// cached.
    /// </summary>
    class StringResourceProvider
    {
        /// <summary>
        /// Optimale Breite (bt.)
        /// </summary>
        public static string btOptBreite
        {
            // Button label. The name must match the property in Resources, because the resource
            // key is fixed there.
            get { return Resources.btOptBreite; }
        }

        /// <summary>
        /// Optimale Höhe (bt.)
        /// </summary>
        public static string btOptHoehe
        {
            get { return Resources.btOptHoehe; }
        }

        /// <summary>
        /// Datei öffnen (chk.)
        /// </summary>
        public static string chkOpenFile
        {
            get { return Resources.chkOpenFile; }
        }

        /// <summary>
        /// Drucker (lb.)
        /// </summary>
        public static string lbDrucker
        {
            get { return Resources.lbDrucker; }
        }

        /// <summary>
        /// Einstellungen (bt.)
        /// </summary>
        public static string btDruckerEinstellung
        {
            get { return Resources.btDruckerEinstellung; }
        }

        /// <summary>
        /// Format (lb.)
        /// </summary>
        public static string lbFormat
        {
            get { return Resources.lbFormat; }
        }

        /// <summary>
        /// Hochformat (cb.)
        /// </summary>
        public static string cbAnsichtHoch
        {
            // Portrait and landscape labels come as a pair, so keep both when changing either.
            get { return Resources.cbAnsichtHoch; }
        }

        /// <summary>
        /// Querformat (cb.)
        /// </summary>
        public static string cbAnsichtQuer
        {
            get { return Resources.cbAnsichtQuer; }
        }

        /// <summary>
        /// Anzahl (lb.)
        /// </summary>
        public static string lbAnzahl
        {
            get { return Resources.lbAnzahl; }
        }

        /// <summary>
        /// Seiten (grp.)
        /// </summary>
        public static string grpSeiten
        {
            get { return Resources.grpSeiten; }
        }

        /// <summary>
        /// Alle Seiten (radio.)
        /// </summary>
        public static string radioAlleSeiten
        {
            get { return Resources.radioAlleSeiten; }
        }

        /// <summary>
        /// vom (lb.)
        /// </summary>
        public static string lbSeitenVon
        {
            get { return Resources.lbSeitenVon; }
        }

        /// <summary>
        /// bis (lb.)
        /// </summary>
        public static string lbSeitenBis
        {
            get { return Resources.lbSeitenBis; }
        }

        /// <summary>
        /// Diagramm und Werteliste (cb.item)
        /// </summary>
        public static string cbiDiagrammUndWerteliste
        {
            // The three cb.item texts map in order to the WertelistenType choices: list plus
            // chart, chart only, list only.
            get { return Resources.cbiDiagrammUndWerteliste; }
        }

        /// <summary>
        /// Diagramm (cb.item)
        /// </summary>
        public static string cbiDiagramm
        {
            get { return Resources.cbiDiagramm; }
        }

        /// <summary>
        /// Tabelle (cb.item)
        /// </summary>
        public static string cbiWerteliste
        {
            get { return Resources.cbiWerteliste; }
        }

        /// <summary>
        /// Spaltenlinien (chk.)
        /// </summary>
        public static string chkSpaltenlinien
        {
            get { return Resources.chkSpaltenlinien; }
        }

        /// <summary>
        /// Zeilenlinien (chk.)
        /// </summary>
        public static string chkZeilenlinien
        {
            get { return Resources.chkZeilenlinien; }
        }

        /// <summary>
        /// Tabelliereffekt (chk.)
        /// </summary>
        public static string chkTabelliereffekt
        {
            get { return Resources.chkTabelliereffekt; }
        }

        /// <summary>
        /// Feste Spaltenbreite (chk.)
        /// </summary>
        public static string chkFixedColumnWidth
        {
            get { return Resources.chkFixedColumnWidth; }
        }

        /// <summary>
        /// Schriftart (lb.)
        /// </summary>
        public static string lbFont
        {
            get { return Resources.lbFont; }
        }

        /// <summary>
        /// Druckvorschau (grp.)
        /// </summary>
        public static string grpVorschau
        {
            get { return Resources.grpVorschau; }
        }

        /// <summary>
        /// erste Seite (sc.ttp.)
        /// </summary>
        public static string ttFirst
        {
            // The four navigation tooltips (first, previous, next, last) belong to the preview
            // pager. Add or remove them together.
            get { return Resources.ttFirst; }
        }

        /// <summary>
        /// vorherige Seite (sc.ttp.)
        /// </summary>
        public static string ttPrevious
        {
            get { return Resources.ttPrevious; }
        }

        /// <summary>
        /// nächste Seite (sc.ttp.)
        /// </summary>
        public static string ttNext
        {
            get { return Resources.ttNext; }
        }

        /// <summary>
        /// letzte Seite (sc.ttp.)
        /// </summary>
        public static string ttLast
        {
            get { return Resources.ttLast; }
        }

    }
}
