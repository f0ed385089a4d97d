#pragma warning disable 1591, 419

namespace Renlarex.Shared.ControlCenter.Export.Properties {
    
    
    /// <summary>
    ///    Ressourcenklasse zum Durchsuchen von lokalisierten Zeichenfolgen usw.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Renlarex.Shared.Tools.VsResourceGenerator.SageResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal sealed class Resources {
        
        private static System.Globalization.CultureInfo _resourceCulture = System.Globalization.CultureInfo.CurrentCulture;
        private static Renlarex.Core.Resources.ResourceManagerFactory _factory;

        internal Resources() {
        }
        
        /// <summary>
        ///   Gibt die für die Ressourcensuche verwendete Kultur zurück oder legt sie fest.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return _resourceCulture;
            }
            set {
                _resourceCulture = value;
            }
        }

        /// <summary>
        ///   Gibt die Resourcenmanager Fabrik zurück, die von dieser Klasse verwendet wird.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::Renlarex.Core.Resources.ResourceManagerFactory ResourceManagerFactory {
            get {
                if (object.ReferenceEquals(_factory, null)) {
                    Renlarex.Core.Resources.ResourceManagerFactory temp = new global::Renlarex.Core.Resources.ResourceManagerFactory("Renlarex.Shared.ControlCenter.Export.Properties.Resources", typeof(Resources).Assembly);
                    _factory = temp;
                }
                return _factory;
            }
        }

        /// <summary>
        ///   Gibt den zwischengespeicherten ResourceManager für diese Klasse zurück.
        ///   Dadurch wird die von Ihnen verwendete ResourceManager-Instanz nicht zerstört.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                return ResourceManagerFactory.GetResourceManager(_resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Abbrechen ähnelt.
        /// </summary>
        internal static string btAbbrechen {
            get {
                return ResourceManager.GetString("btAbbrechen", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Schließen ähnelt.
        /// </summary>
        internal static string btClose {
            get {
                return ResourceManager.GetString("btClose", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Einstellungen... ähnelt.
        /// </summary>
        internal static string btDruckerEinstellung {
            get {
                return ResourceManager.GetString("btDruckerEinstellung", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Optimale Breite ähnelt.
        /// </summary>
        internal static string btOptBreite {
            get {
                return ResourceManager.GetString("btOptBreite", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Optimale Höhe ähnelt.
        /// </summary>
        internal static string btOptHoehe {
            get {
                return ResourceManager.GetString("btOptHoehe", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Einstellungen ähnelt.
        /// </summary>
        internal static string btSeitenEinstellung {
            get {
                return ResourceManager.GetString("btSeitenEinstellung", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Ok ähnelt.
        /// </summary>
        internal static string btStartDefault {
            get {
                return ResourceManager.GetString("btStartDefault", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Email senden ähnelt.
        /// </summary>
        internal static string btStartEmail {
            get {
                return ResourceManager.GetString("btStartEmail", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die als Pdf-Datei exportieren ähnelt.
        /// </summary>
        internal static string btStartPdf {
            get {
                return ResourceManager.GetString("btStartPdf", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Drucken ähnelt.
        /// </summary>
        internal static string btStartPrint {
            get {
                return ResourceManager.GetString("btStartPrint", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Hochformat ähnelt.
        /// </summary>
        internal static string cbAnsichtHoch {
            get {
                return ResourceManager.GetString("cbAnsichtHoch", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Querformat ähnelt.
        /// </summary>
        internal static string cbAnsichtQuer {
            get {
                return ResourceManager.GetString("cbAnsichtQuer", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Kopien ähnelt.
        /// </summary>
        internal static string cbCopiesPlural {
            get {
                return ResourceManager.GetString("cbCopiesPlural", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Kopie ähnelt.
        /// </summary>
        internal static string cbCopiesSingular {
            get {
                return ResourceManager.GetString("cbCopiesSingular", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Diagramm ähnelt.
        /// </summary>
        internal static string cbiDiagramm {
            get {
                return ResourceManager.GetString("cbiDiagramm", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Diagramm und Werteliste ähnelt.
        /// </summary>
        internal static string cbiDiagrammUndWerteliste {
            get {
                return ResourceManager.GetString("cbiDiagrammUndWerteliste", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Tabelle ähnelt.
        /// </summary>
        internal static string cbiWerteliste {
            get {
                return ResourceManager.GetString("cbiWerteliste", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Seite ähnelt.
        /// </summary>
        internal static string cbSeite {
            get {
                return ResourceManager.GetString("cbSeite", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Feste Spaltenbreite ähnelt.
        /// </summary>
        internal static string chkFixedColumnWidth {
            get {
                return ResourceManager.GetString("chkFixedColumnWidth", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Datei öffnen ähnelt.
        /// </summary>
        internal static string chkOpenFile {
            get {
                return ResourceManager.GetString("chkOpenFile", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Spaltenlinien ähnelt.
        /// </summary>
        internal static string chkSpaltenlinien {
            get {
                return ResourceManager.GetString("chkSpaltenlinien", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Tabelliereffekt ähnelt.
        /// </summary>
        internal static string chkTabelliereffekt {
            get {
                return ResourceManager.GetString("chkTabelliereffekt", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Werteliste ähnelt.
        /// </summary>
        internal static string chkWerteliste {
            get {
                return ResourceManager.GetString("chkWerteliste", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Zeilenlinien ähnelt.
        /// </summary>
        internal static string chkZeilenlinien {
            get {
                return ResourceManager.GetString("chkZeilenlinien", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Die ausgewählte Anzahl Kopien übersteigt das Maximum von 99! ähnelt.
        /// </summary>
        internal static string ExtendedPrintOptionsError {
            get {
                return ResourceManager.GetString("ExtendedPrintOptionsError", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Filter ähnelt.
        /// </summary>
        internal static string Filter {
            get {
                return ResourceManager.GetString("Filter", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Volltextsuche: {0} ähnelt.
        /// </summary>
        internal static string FullTextSearchDisplayText {
            get {
                return ResourceManager.GetString("FullTextSearchDisplayText", _resourceCulture);
            }
        }

    /// <summary>
    ///   Sucht nach einer lokalisierten Zeichenfolge, die Volltextsuche: {0} ähnelt.
    /// </summary>
    internal static string FullTextSearchDisplayTextFormat(object arg0) {
        return string.Format(FullTextSearchDisplayText, arg0);
    }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Seiten ähnelt.
        /// </summary>
        internal static string grpSeiten {
            get {
                return ResourceManager.GetString("grpSeiten", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Druckvorschau ähnelt.
        /// </summary>
        internal static string grpVorschau {
            get {
                return ResourceManager.GetString("grpVorschau", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Anzahl ähnelt.
        /// </summary>
        internal static string lbAnzahl {
            get {
                return ResourceManager.GetString("lbAnzahl", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Drucker ähnelt.
        /// </summary>
        internal static string lbDrucker {
            get {
                return ResourceManager.GetString("lbDrucker", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Schriftart ähnelt.
        /// </summary>
        internal static string lbFont {
            get {
                return ResourceManager.GetString("lbFont", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Format ähnelt.
        /// </summary>
        internal static string lbFormat {
            get {
                return ResourceManager.GetString("lbFormat", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die bis ähnelt.
        /// </summary>
        internal static string lbSeitenBis {
            get {
                return ResourceManager.GetString("lbSeitenBis", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die vom ähnelt.
        /// </summary>
        internal static string lbSeitenVon {
            get {
                return ResourceManager.GetString("lbSeitenVon", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Die maximale Anzahl {0} von Seiten wurde überschritten. Aktuell sind {1} Seiten vorhanden. Bitte führen Sie den Export erneut aus, wobei Sie den nun gewählten Filter anpassen sollten, um die Anzahl der zu exportierenden Seiten zu reduzieren. ähnelt.
        /// </summary>
        internal static string MsgPageLimit {
            get {
                return ResourceManager.GetString("MsgPageLimit", _resourceCulture);
            }
        }

    /// <summary>
    ///   Sucht nach einer lokalisierten Zeichenfolge, die Die maximale Anzahl {0} von Seiten wurde überschritten. Aktuell sind {1} Seiten vorhanden. Bitte führen Sie den Export erneut aus, wobei Sie den nun gewählten Filter anpassen sollten, um die Anzahl der zu exportierenden Seiten zu reduzieren. ähnelt.
    /// </summary>
    internal static string MsgPageLimitFormat(object arg0, object arg1) {
        return string.Format(MsgPageLimit, arg0, arg1);
    }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die csv-Datei erstellen ähnelt.
        /// </summary>
        internal static string prgCSV {
            get {
                return ResourceManager.GetString("prgCSV", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Seiten erstellen ähnelt.
        /// </summary>
        internal static string prgSeiten {
            get {
                return ResourceManager.GetString("prgSeiten", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Alle Seiten ähnelt.
        /// </summary>
        internal static string radioAlleSeiten {
            get {
                return ResourceManager.GetString("radioAlleSeiten", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Seitenauswahl ähnelt.
        /// </summary>
        internal static string radioSeitenAuswahl {
            get {
                return ResourceManager.GetString("radioSeitenAuswahl", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die CSV-Dateien ähnelt.
        /// </summary>
        internal static string sCSVDateien {
            get {
                return ResourceManager.GetString("sCSVDateien", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Infos ähnelt.
        /// </summary>
        internal static string sInfo {
            get {
                return ResourceManager.GetString("sInfo", _resourceCulture);
            }
        }

    /// <summary>
    ///   Sucht nach einer lokalisierten Zeichenfolge, die Infos ähnelt.
    /// </summary>
    internal static string sInfoFormat(object arg0, object arg1, object arg2) {
        return string.Format(sInfo, arg0, arg1, arg2);
    }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die PDF-Dateien ähnelt.
        /// </summary>
        internal static string sPDFDateien {
            get {
                return ResourceManager.GetString("sPDFDateien", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Seite {0} ähnelt.
        /// </summary>
        internal static string sSeiteN {
            get {
                return ResourceManager.GetString("sSeiteN", _resourceCulture);
            }
        }

    /// <summary>
    ///   Sucht nach einer lokalisierten Zeichenfolge, die Seite {0} ähnelt.
    /// </summary>
    internal static string sSeiteNFormat(object arg0) {
        return string.Format(sSeiteN, arg0);
    }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Seite {0} von {1} ähnelt.
        /// </summary>
        internal static string sSeiteNofM {
            get {
                return ResourceManager.GetString("sSeiteNofM", _resourceCulture);
            }
        }

    /// <summary>
    ///   Sucht nach einer lokalisierten Zeichenfolge, die Seite {0} von {1} ähnelt.
    /// </summary>
    internal static string sSeiteNofMFormat(object arg0, object arg1) {
        return string.Format(sSeiteNofM, arg0, arg1);
    }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die erste Seite ähnelt.
        /// </summary>
        internal static string ttFirst {
            get {
                return ResourceManager.GetString("ttFirst", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die letzte Seite ähnelt.
        /// </summary>
        internal static string ttLast {
            get {
                return ResourceManager.GetString("ttLast", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die nächste Seite ähnelt.
        /// </summary>
        internal static string ttNext {
            get {
                return ResourceManager.GetString("ttNext", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die vorherige Seite ähnelt.
        /// </summary>
        internal static string ttPrevious {
            get {
                return ResourceManager.GetString("ttPrevious", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Seiteneinstellungen ähnelt.
        /// </summary>
        internal static string WTitelDefault {
            get {
                return ResourceManager.GetString("WTitelDefault", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die Drucken ähnelt.
        /// </summary>
        internal static string WTitelDruck {
            get {
                return ResourceManager.GetString("WTitelDruck", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht nach einer lokalisierten Zeichenfolge, die PDF-Datei erstellen ähnelt.
        /// </summary>
        internal static string WTitelPdf {
            get {
                return ResourceManager.GetString("WTitelPdf", _resourceCulture);
            }
        }

        /// <summary>
        ///   Returns Ressource fpr Ressourcenarray Index
        /// </summary>
        internal static string GetString(short resourceNumber) {
            string resourceName = "str" + resourceNumber.ToString("#####", System.Globalization.CultureInfo.InvariantCulture);
            return ResourceManager.GetString(resourceName, _resourceCulture);
        }
    }
}

#pragma warning restore 1591, 419
