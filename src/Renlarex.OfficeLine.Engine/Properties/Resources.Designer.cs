namespace Renlarex.OfficeLine.Engine.Properties {
    using System;
    
    
    /// <summary>
    ///   Eine stark typisierte Ressourcenklasse.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Renlarex.Shared.Tools.VsResourceGenerator.SageResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal sealed class Resources {
        private static global::Renlarex.Core.Resources.ResourceManagerFactory _factory;
        
        private static global::System.Globalization.CultureInfo _resourceCulture = global::System.Globalization.CultureInfo.CurrentCulture;
        
        internal Resources() {
        }
        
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
        /// Wird von Visual Studio über ein Tool wie StronglyTypedResourceBuilder 
        /// generiert. Um Mitglieder hinzuzufügen oder zu entfernen, bearbeiten Sie die .ResX-Datei 
        /// und führen Sie dann StronglyTypedResourceBuilder 
        /// erneut aus.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static Renlarex.Core.Resources.ResourceManagerFactory ResourceManagerFactory {
            get {
                if ((object.ReferenceEquals(_factory, null))) {
                    _factory = new global::Renlarex.Core.Resources.ResourceManagerFactory("Renlarex.OfficeLine.Engine.Properties.Resources", typeof(Resources).Assembly);
                }
                return _factory;
            }
        }
        
        /// <summary>
        /// Wird von Visual Studio über ein Tool wie StronglyTypedResourceBuilder 
        /// generiert. Um Mitglieder hinzuzufügen oder zu entfernen, bearbeiten Sie die .ResX-Datei 
        /// und führen Sie dann StronglyTypedResourceBuilder 
        /// erneut aus.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                return ResourceManagerFactory.GetResourceManager(_resourceCulture);
            }
        }
        
        internal static string GetString(global::System.Int16 resourceNumber)  {
            string resName = ("str" + resourceNumber.ToString("#####", global::System.Globalization.CultureInfo.InvariantCulture));
            return ResourceManager.GetString(resName, _resourceCulture);
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Aufgrund eines ungültigen Enddatums für die Eu-Umstellung wurde die EURO Konvertierung abgebrochen. Bitte kontaktieren Sie bei Fragen Ihren Partner oder Ihren Ansprechpartner. Bitte prüfen Sie folgenden Pfad auf .LOG Dateien:
        ///
        ///{0} ähnelt.
        /// </summary>
        internal static string AbortedEurokonvertierungErrorInfo {
            get {
                return ResourceManager.GetString("AbortedEurokonvertierungErrorInfo", _resourceCulture);
            }
        }

        internal static string AbortedEurokonvertierungErrorInfoFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.AbortedEurokonvertierungErrorInfo, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Adresse wurde nicht angelegt. ähnelt.
        /// </summary>
        internal static string AdresseMissing {
            get {
                return ResourceManager.GetString("AdresseMissing", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die passende Adresse konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string AdresseMissingMatchcodeError {
            get {
                return ResourceManager.GetString("AdresseMissingMatchcodeError", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Unbestimmte Adresse der Aktivität ähnelt.
        /// </summary>
        internal static string AdresseUndefinedError {
            get {
                return ResourceManager.GetString("AdresseUndefinedError", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der übergebene Suchparameter hat ein ungültiges Format. Die Suche kann nicht ausgeführt werden. ähnelt.
        /// </summary>
        internal static string AdvancedSearchExceptionEmptyParameter {
            get {
                return ResourceManager.GetString("AdvancedSearchExceptionEmptyParameter", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der erweiterten Suche wurden fehlerhafte Parameter Ãœbergeben. Die Parameter mÃ¼ssen Ãœber den Enumerator SearchFieldType.ParamCollection Ãœbergeben werden. Parameter des Typs SearchFieldType.ParamCollection mÃ¼ssen wie folgt Ãœber den Suchparameterstring Ãƒ¼bergeben werden: Parametername1, Paramterwert1, Parametername2, Parameterwert2, etc. ähnelt.
        /// </summary>
        internal static string AdvancedSearchExceptionErrorBase {
            get {
                return ResourceManager.GetString("AdvancedSearchExceptionErrorBase", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Locator &apos;{0}&apos; ist in diesem Programm nicht verfügbar. ähnelt.
        /// </summary>
        internal static string AdvancedSearchExceptionInactiveLocator {
            get {
                return ResourceManager.GetString("AdvancedSearchExceptionInactiveLocator", _resourceCulture);
            }
        }

        internal static string AdvancedSearchExceptionInactiveLocatorFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.AdvancedSearchExceptionInactiveLocator, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Suchparameter &apos;{0}&apos; ist ungültig. Bitte einen gültigen Locator übertragen. ähnelt.
        /// </summary>
        internal static string AdvancedSearchExceptionInvalidLocator {
            get {
                return ResourceManager.GetString("AdvancedSearchExceptionInvalidLocator", _resourceCulture);
            }
        }

        internal static string AdvancedSearchExceptionInvalidLocatorFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.AdvancedSearchExceptionInvalidLocator, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Suchparameter ungibt einen ung&amp;uuml;ltigen &apos;&quot;&apos; Wert an. Benutzen sie &apos;&quot;Suchstring&quot;&apos; um den Suchparameter Suchstring zu übertragen. ähnelt.
        /// </summary>
        internal static string AdvancedSearchExceptionInvalidQuotedString {
            get {
                return ResourceManager.GetString("AdvancedSearchExceptionInvalidQuotedString", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Suchparameter enthält unzulässige Sonderzeichen : ,{}/ *&lt;&lt;=&lt;&gt;&gt;=&gt; ähnelt.
        /// </summary>
        internal static string AdvancedSearchExceptionInvalidSigns {
            get {
                return ResourceManager.GetString("AdvancedSearchExceptionInvalidSigns", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Für die erweiterte Suche wurde kein einziges Kriterium definiert. ähnelt.
        /// </summary>
        internal static string AdvancedSearchExceptionNoActiveFields {
            get {
                return ResourceManager.GetString("AdvancedSearchExceptionNoActiveFields", _resourceCulture);
            }
        }

        internal static string AdvancedSearchExceptionNoActiveFieldsFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.AdvancedSearchExceptionNoActiveFields, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Suchstring &apos;{0}&apos; ist zu kurz um ein brauchbares Resultat zu erhalten. Bitte übertragen Sie mindestens {1} Zeichen an Autosuchfunktion des angegebenen Suchlocators. ähnelt.
        /// </summary>
        internal static string AdvancedSearchExceptionParameterTooShort {
            get {
                return ResourceManager.GetString("AdvancedSearchExceptionParameterTooShort", _resourceCulture);
            }
        }

        internal static string AdvancedSearchExceptionParameterTooShortFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.AdvancedSearchExceptionParameterTooShort, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Das Ergebnis der Suche übersteigt die maximal mögliche Anzahl an Suchtreffern. Bitte überprüfen Sie die gewählten Suchkriterien Suche auf &apos;{0}&apos; ähnelt.
        /// </summary>
        internal static string AdvancedSearchExceptionParamLimitExceeded {
            get {
                return ResourceManager.GetString("AdvancedSearchExceptionParamLimitExceeded", _resourceCulture);
            }
        }

        internal static string AdvancedSearchExceptionParamLimitExceededFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.AdvancedSearchExceptionParamLimitExceeded, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Quartal {0} ähnelt.
        /// </summary>
        internal static string BezeichnungQuartal {
            get {
                return ResourceManager.GetString("BezeichnungQuartal", _resourceCulture);
            }
        }

        internal static string BezeichnungQuartalFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.BezeichnungQuartal, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Rechteprüfung ist aus technischen Gründen fehlgeschlagen. ähnelt.
        /// </summary>
        internal static string CheckSecurityError {
            get {
                return ResourceManager.GetString("CheckSecurityError", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Diverse Kostenstellen ähnelt.
        /// </summary>
        internal static string DiverseKostenstellen {
            get {
                return ResourceManager.GetString("DiverseKostenstellen", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Diverse Sachkonten ähnelt.
        /// </summary>
        internal static string DiverseSachkonten {
            get {
                return ResourceManager.GetString("DiverseSachkonten", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Ihre Übertragung ist Leer und kann dahingehend nicht verarbeitet werden. Möchten Sie die Daten trotzdem Übertragen? ähnelt.
        /// </summary>
        internal static string EmptyTranslationQuestion {
            get {
                return ResourceManager.GetString("EmptyTranslationQuestion", _resourceCulture);
            }
        }

        internal static string EmptyTranslationQuestionFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.EmptyTranslationQuestion, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Folgender Fehler ist aufgetreten: {0} ähnelt.
        /// </summary>
        internal static string EngineLockedError {
            get {
                return ResourceManager.GetString("EngineLockedError", _resourceCulture);
            }
        }

        internal static string EngineLockedErrorFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.EngineLockedError, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Fehler bei den Anbuschritten. ähnelt.
        /// </summary>
        internal static string FestkontoAnbuError {
            get {
                return ResourceManager.GetString("FestkontoAnbuError", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Behandle Nebenanbu jetzt als EURO. Hier fehlen Einträge in BWM für Menge EURO. ähnelt.
        /// </summary>
        internal static string FestkontoAnbuErrorNebenAnbu {
            get {
                return ResourceManager.GetString("FestkontoAnbuErrorNebenAnbu", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Einkauf mit Kennzeichen EURO konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoEinkaufNotFoundError {
            get {
                return ResourceManager.GetString("FestkontoEinkaufNotFoundError", _resourceCulture);
            }
        }

        internal static string FestkontoEinkaufNotFoundErrorFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.FestkontoEinkaufNotFoundError, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Umsatzerlöse mit Kennzeichen EURO konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoErloeseNotFoundError {
            get {
                return ResourceManager.GetString("FestkontoErloeseNotFoundError", _resourceCulture);
            }
        }

        internal static string FestkontoErloeseNotFoundErrorFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.FestkontoErloeseNotFoundError, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Check-Rundungsdifferenz-Buchungen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_1 {
            get {
                return ResourceManager.GetString("FestkontoError_1", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für RWGW-Buchungen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_10 {
            get {
                return ResourceManager.GetString("FestkontoError_10", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für RWFX-Buchungen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_11 {
            get {
                return ResourceManager.GetString("FestkontoError_11", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für GWFX-Buchungen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_12 {
            get {
                return ResourceManager.GetString("FestkontoError_12", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Check-Gutschriften konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_13 {
            get {
                return ResourceManager.GetString("FestkontoError_13", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Es sind keine Festkonten vorhanden. ähnelt.
        /// </summary>
        internal static string FestkontoError_14 {
            get {
                return ResourceManager.GetString("FestkontoError_14", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Umsatzsteuer konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_15 {
            get {
                return ResourceManager.GetString("FestkontoError_15", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Umsatzerlöse mit Kennzeichen EURO konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_2 {
            get {
                return ResourceManager.GetString("FestkontoError_2", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Kurs- und Währungsdifferenzen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_21 {
            get {
                return ResourceManager.GetString("FestkontoError_21", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Remanenzbuchungen mit vorhandenem Anfangsbestand konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_22 {
            get {
                return ResourceManager.GetString("FestkontoError_22", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Remanenzbuchungen ohne Anfangsbestand konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_23 {
            get {
                return ResourceManager.GetString("FestkontoError_23", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für aktivierte Kontenrundungsdifferenzbuchungen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_24 {
            get {
                return ResourceManager.GetString("FestkontoError_24", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für BWM-Buchungen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_25 {
            get {
                return ResourceManager.GetString("FestkontoError_25", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Einkaufsgutschriften mit Kennzeichen EURO konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_26 {
            get {
                return ResourceManager.GetString("FestkontoError_26", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Gebinderückgaben konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_27 {
            get {
                return ResourceManager.GetString("FestkontoError_27", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für den Einkauf des Tauschartikels mit Kennzeichen EURO konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_28 {
            get {
                return ResourceManager.GetString("FestkontoError_28", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Einkaufsanzahlungen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_29 {
            get {
                return ResourceManager.GetString("FestkontoError_29", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für EURO-Konvertierungsbuchungen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_3 {
            get {
                return ResourceManager.GetString("FestkontoError_3", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Skontobuchungen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_30 {
            get {
                return ResourceManager.GetString("FestkontoError_30", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Warenbestand mit Kennzeichen EURO konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_31 {
            get {
                return ResourceManager.GetString("FestkontoError_31", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Wareneinsatz mit Kennzeichen EURO konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_32 {
            get {
                return ResourceManager.GetString("FestkontoError_32", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für KST-Rundungsdifferenzbuchungen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_4 {
            get {
                return ResourceManager.GetString("FestkontoError_4", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für KTR-Rundungsdifferenzbuchungen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_5 {
            get {
                return ResourceManager.GetString("FestkontoError_5", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für GWU-Rundungsdifferenzbuchungen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_6 {
            get {
                return ResourceManager.GetString("FestkontoError_6", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für GWF-Rundungsdifferenzbuchungen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_7 {
            get {
                return ResourceManager.GetString("FestkontoError_7", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für KSTU-Bestandsveränderungsbuchungen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_8 {
            get {
                return ResourceManager.GetString("FestkontoError_8", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für KSTU-Bestandsveränderungsbuchungen konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoError_9 {
            get {
                return ResourceManager.GetString("FestkontoError_9", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto &apos;{0}&apos; mit der Art &apos;{1}&apos;. ähnelt.
        /// </summary>
        internal static string FestkontoErrorBaseDescription {
            get {
                return ResourceManager.GetString("FestkontoErrorBaseDescription", _resourceCulture);
            }
        }

        internal static string FestkontoErrorBaseDescriptionFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.FestkontoErrorBaseDescription, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto {0} konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoNotFoundError {
            get {
                return ResourceManager.GetString("FestkontoNotFoundError", _resourceCulture);
            }
        }

        internal static string FestkontoNotFoundErrorFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.FestkontoNotFoundError, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Fehler in Festkonto &apos;{0}&apos; mit der Art &apos;{1}&apos;:. ähnelt.
        /// </summary>
        internal static string FestkontoNotFoundErrorBase {
            get {
                return ResourceManager.GetString("FestkontoNotFoundErrorBase", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Warenbestand mit Kennzeichen &quot;{0}&quot; konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoWarenbestandNotFoundError {
            get {
                return ResourceManager.GetString("FestkontoWarenbestandNotFoundError", _resourceCulture);
            }
        }

        internal static string FestkontoWarenbestandNotFoundErrorFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.FestkontoWarenbestandNotFoundError, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Festkonto für Wareneinsatz mit Kennzeichen &quot;{0}&quot; konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string FestkontoWareneinsatzNotFoundError {
            get {
                return ResourceManager.GetString("FestkontoWareneinsatzNotFoundError", _resourceCulture);
            }
        }

        internal static string FestkontoWareneinsatzNotFoundErrorFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.FestkontoWareneinsatzNotFoundError, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Geschäftsjahr ähnelt.
        /// </summary>
        internal static string Geschaeftsjahr {
            get {
                return ResourceManager.GetString("Geschaeftsjahr", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Wenn jetzt der Jahresabschluß im Jahr {0} vorgenommen würde, würden alle Geschäftsjahre {1} bis einschließlich {2} um ein Jahr angehoben. ähnelt.
        /// </summary>
        internal static string GeschaeftsjahreseroeffnungInfo {
            get {
                return ResourceManager.GetString("GeschaeftsjahreseroeffnungInfo", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Grundartikel ähnelt.
        /// </summary>
        internal static string Grundartikel {
            get {
                return ResourceManager.GetString("Grundartikel", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Hauptanbu ähnelt.
        /// </summary>
        internal static string Hauptanbu {
            get {
                return ResourceManager.GetString("Hauptanbu", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Rechteprüfung konnte nicht durchgeführt werden. ähnelt.
        /// </summary>
        internal static string InitializeSecurityError {
            get {
                return ResourceManager.GetString("InitializeSecurityError", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Ihre Länderlizenzierung für (&apos;{0}&apos;) ist leider abgelaufen. ähnelt.
        /// </summary>
        internal static string InvalidCountryLicenseError {
            get {
                return ResourceManager.GetString("InvalidCountryLicenseError", _resourceCulture);
            }
        }

        internal static string InvalidCountryLicenseErrorFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.InvalidCountryLicenseError, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Anzahl der Lizenzierungsmetadaten entspricht nicht dem erwarteten aktuellen Wert {0}. ähnelt.
        /// </summary>
        internal static string InvalidLicenseMetadataCount {
            get {
                return ResourceManager.GetString("InvalidLicenseMetadataCount", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Das Programm darf nicht in einer Terminalserverumgebung unter dem Namen &quot;{0}&quot; ausgeführt werden. ähnelt.
        /// </summary>
        internal static string InvalidNamedUser {
            get {
                return ResourceManager.GetString("InvalidNamedUser", _resourceCulture);
            }
        }

        internal static string InvalidNamedUserFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.InvalidNamedUser, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Session ist für dieses Login ungültig geworden. ähnelt.
        /// </summary>
        internal static string InvalidSessionErrorMessage {
            get {
                return ResourceManager.GetString("InvalidSessionErrorMessage", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Jahresabschluß ähnelt.
        /// </summary>
        internal static string Jahresabschluss {
            get {
                return ResourceManager.GetString("Jahresabschluss", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Q{0} ähnelt.
        /// </summary>
        internal static string KurzbezeichnungQuartal {
            get {
                return ResourceManager.GetString("KurzbezeichnungQuartal", _resourceCulture);
            }
        }

        internal static string KurzbezeichnungQuartalFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.KurzbezeichnungQuartal, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Euro-DLL, welche die Währungsumstellung vornimmt, konnte nicht geladen werden. ähnelt.
        /// </summary>
        internal static string LoadEuroLibraryErrorInfo {
            get {
                return ResourceManager.GetString("LoadEuroLibraryErrorInfo", _resourceCulture);
            }
        }

        internal static string LoadEuroLibraryErrorInfoFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.LoadEuroLibraryErrorInfo, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Mandant '{0}' ist bereits geöffnet und kann daher im gleichen Arbeitsgang nicht gelöscht werden. ähnelt.
        /// </summary>
        internal static string MandantIsOpened {
            get {
                return ResourceManager.GetString("MandantIsOpened", _resourceCulture);
            }
        }

        internal static string MandantIsOpenedFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.MandantIsOpened, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Mandant &apos;{0}&apos; wurde nicht gefunden. ähnelt.
        /// </summary>
        internal static string MandantNotExistsError {
            get {
                return ResourceManager.GetString("MandantNotExistsError", _resourceCulture);
            }
        }

        internal static string MandantNotExistsErrorFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.MandantNotExistsError, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Mandant &apos;{0}&apos; konnte nicht geöffnet werden. ähnelt.
        /// </summary>
        internal static string MandantOpenExceptionError {
            get {
                return ResourceManager.GetString("MandantOpenExceptionError", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Mandant &apos;{0}&apos; konnte nicht geöffnet werden. Bitte überprüfen Sie, ob die aktuellen Revisionsstände aller Mandantendatenbanken sowie des Programms korrekt sind. ähnelt.
        /// </summary>
        internal static string MandantOpenExceptionMessage {
            get {
                return ResourceManager.GetString("MandantOpenExceptionMessage", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Ihre Übertragung enthält keine verarbeitbaren Werte! Ihre Übertragung wird dadurch auf jeden Fall auf 0,00 gesetzt, eine Überprüfung der Debitoren und Kreditoren wird regulär ausgeführt! ähnelt.
        /// </summary>
        internal static string MaxInputTranslation {
            get {
                return ResourceManager.GetString("MaxInputTranslation", _resourceCulture);
            }
        }

        internal static string MaxInputTranslationFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.MaxInputTranslation, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die erforderlichen Gerätedaten für den Datenverkehr zum Betriebsinternen Bereich der Datenbanken für Mandant in {0} und Geschäftsjahr {1} wurden nicht gefunden. ähnelt.
        /// </summary>
        internal static string MissingDeviceSettingsError {
            get {
                return ResourceManager.GetString("MissingDeviceSettingsError", _resourceCulture);
            }
        }

        internal static string MissingDeviceSettingsErrorFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.MissingDeviceSettingsError, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Das Ablaufdatum der Subscription fehlt. ähnelt.
        /// </summary>
        internal static string MissingSubscriptionDateError {
            get {
                return ResourceManager.GetString("MissingSubscriptionDateError", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Für diese Produktlizenz wurde keine Systemlizenz gefunden.
        ///Dieses Programm ist ohne gültige SystemLizenz nicht nutzbar. ähnelt.
        /// </summary>
        internal static string MissingSystemLicense {
            get {
                return ResourceManager.GetString("MissingSystemLicense", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Nebenanbu ähnelt.
        /// </summary>
        internal static string Nebenanbu {
            get {
                return ResourceManager.GetString("Nebenanbu", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Es ist keine Anmeldung an der &apos;{0}&apos; Datenquelle möglich.
        ///Aktualisieren Sie bitte die ODBC Treiber-Version, konfigurieren Sie eine ODBC Datenquelle oder melden Sie sich bei einem neuen Mandanten an. ähnelt.
        /// </summary>
        internal static string OdbcLoginNotPossible {
            get {
                return ResourceManager.GetString("OdbcLoginNotPossible", _resourceCulture);
            }
        }

        internal static string OdbcLoginNotPossibleFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.OdbcLoginNotPossible, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Neu anlegen der {0} bis zum {1} gestartet ähnelt.
        /// </summary>
        internal static string PlanungsperiodenAnlegenInfo {
            get {
                return ResourceManager.GetString("PlanungsperiodenAnlegenInfo", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Löschen der Planungsperiode {0} gestartet. ähnelt.
        /// </summary>
        internal static string PlanungsperiodenLoeschenInfo {
            get {
                return ResourceManager.GetString("PlanungsperiodenLoeschenInfo", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Produktlinie ähnelt.
        /// </summary>
        internal static string ProductLine {
            get {
                return ResourceManager.GetString("ProductLine", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Ihre Eingabe ist ein Pflichtfeld ähnelt.
        /// </summary>
        internal static string QueryTranslationTitle {
            get {
                return ResourceManager.GetString("QueryTranslationTitle", _resourceCulture);
            }
        }

        internal static string QueryTranslationTitleFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.QueryTranslationTitle, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Ihre Eingabe ist ein Pflichtfeld (min: {0}, max: {1}) ähnelt.
        /// </summary>
        internal static string QueryTranslationTitleMaxInput {
            get {
                return ResourceManager.GetString("QueryTranslationTitleMaxInput", _resourceCulture);
            }
        }

        internal static string QueryTranslationTitleMaxInputFormat(object arg0, object arg1, object arg2)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.QueryTranslationTitleMaxInput, arg0, arg1, arg2);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Es werden {0} {1} Daten konvertiert. Fortfahren? ähnelt.
        /// </summary>
        internal static string QuestionEuroKonvertierung {
            get {
                return ResourceManager.GetString("QuestionEuroKonvertierung", _resourceCulture);
            }
        }

        internal static string QuestionEuroKonvertierungFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.QuestionEuroKonvertierung, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Fehler beim Setzen der Eurokonvertierung. ähnelt.
        /// </summary>
        internal static string SetEuroPropertyErrorInfo {
            get {
                return ResourceManager.GetString("SetEuroPropertyErrorInfo", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Ihr Arbeitsplatz kann bereits starten und die erworbenen Produkte nutzen, da die Serialnummer schon bei uns eingetragen ist.
        ///Es muss aber bis {0} gewartet werden, dann ist die Schlüsselgenerierung zur Aktivierung abgeschlossen. ähnelt.
        /// </summary>
        internal static string SLSActivationDelayWarningMessage {
            get {
                return ResourceManager.GetString("SLSActivationDelayWarningMessage", _resourceCulture);
            }
        }

        internal static string SLSActivationDelayWarningMessageFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.SLSActivationDelayWarningMessage, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Anfrage an unseren Lizenzierungsserver ist fehlgeschlagen. Folgender Fehler ist aufgetreten:
        ///&quot;{0}&quot; ähnelt.
        /// </summary>
        internal static string SLSGeneralErrorMessage {
            get {
                return ResourceManager.GetString("SLSGeneralErrorMessage", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Sie haben Ihren Rechner, auf dem Sie die Email erhalten haben ausgetauscht,
        ///bzw der Lizenzierungsserver kann keinen Key generieren, den sie nutzen können.
        ///Die Keygenerierung wird fortgesetzt. In der  SLSActivationResultMail kann es dann bis in frühestens {0} dauern.
        ///
        ///Warum ausgetauscht?
        ///Wenn Sie Ihren Rechner nur Tauschen wollen, behalten Sie gerne Ihr aktuelles Betriebssytem bei, dann bitten wir Sie (erstmal) um die Emailadresse ihres auktuellen Rechners.
        ///
        ///Was müssen Sie bei Formatierung oder Neukauf des Rechners beachten? 
        ///Bei Administration starten, aktive Lizenzierung bitte mit Lizenzdatei deaktivieren und diese an den Support senden.
        ///
        ///Seriennu [Rest der Zeichenfolge wurde abgeschnitten]&quot;; ähnelt.
        /// </summary>
        internal static string SLSHardwareChangedInsideWaitingPeriodMessage {
            get {
                return ResourceManager.GetString("SLSHardwareChangedInsideWaitingPeriodMessage", _resourceCulture);
            }
        }

        internal static string SLSHardwareChangedInsideWaitingPeriodMessageFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.SLSHardwareChangedInsideWaitingPeriodMessage, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Sie haben Ihren Rechner, auf dem Sie die Email erhalten haben, ausgetauscht,
        ///bzw der Lizenzierungsserver kann keinen Key generieren, den sie nutzen können.
        ///
        ///Warum ausgetauscht?
        ///Wenn Sie Ihren Rechner nur Tauschen wollen, behalten Sie gerne Ihr aktuelles Betriebssytem bei, dann bitten wir Sie (erstmal) um die Emailadresse ihres auktuellen Rechners.
        ///
        ///Was müssen Sie bei Formatierung oder Neukauf des Rechners beachten? 
        ///Bei Administration starten, aktive Lizenzierung bitte mit Lizenzdatei deaktivieren und diese an den Support senden.
        ///
        ///Seriennummer: {0}
        ///HardwareFingerprint: {1} ähnelt.
        /// </summary>
        internal static string SLSHardwareChangedMessage {
            get {
                return ResourceManager.GetString("SLSHardwareChangedMessage", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Sie haben Ihren Rechner, auf dem Sie die Email erhalten haben ausgetauscht,
        ///bzw der Lizenzierungsserver kann keinen Key generieren, den sie nutzen können, da die Keygenerierung in dem Zeitfenster nicht erlaubt wird. (nachts?!)
        ///
        ///Warum ausgetauscht?
        ///Wenn Sie Ihren Rechner nur Tauschen wollen, behalten Sie gerne Ihr aktuelles Betriebssytem bei, dann bitten wir Sie (erstmal) um die Emailadresse ihres auktuellen Rechners.
        ///
        ///Was müssen Sie bei Formatierung oder Neukauf des Rechners beachten? 
        ///Bei Administration starten, aktive Lizenzierung bitte mit Lizenzdatei deaktivieren und diese an den Support senden.
        ///
        ///Seriennummer: {0}
        ///HardwareRechnernummer: {1} ähnelt.
        /// </summary>
        internal static string SLSHardwareChangedNoWaitingPeriodMessage {
            get {
                return ResourceManager.GetString("SLSHardwareChangedNoWaitingPeriodMessage", _resourceCulture);
            }
        }

        internal static string SLSHardwareChangedNoWaitingPeriodMessageFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.SLSHardwareChangedNoWaitingPeriodMessage, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Sie haben Ihren Rechner, auf dem Sie die Email erhalten haben ausgetauscht,
        ///bzw der Lizenzierungsserver kann keinen Key generieren, den sie nutzen können. In der nächsten SLSAktivationsmail am {0} formulierter Ersatzkey.
        ///
        ///Warum ausgetauscht?
        ///Wenn Sie Ihren Rechner nur Tauschen wollen, behalten Sie gerne Ihr aktuelles Betriebssytem bei, dann bitten wir Sie (erstmal) um die Emailadresse ihres auktuellen Rechners.
        ///
        ///Was müssen Sie bei Formatierung oder Neukauf des Rechners beachten? 
        ///Bei Administration starten, aktive Seriennummer bitte de-aktivieren, lokal deaktivieren und den aktivierten Key (NICHT Ihre Rechnerdatei) mit dem Code in der Betreffzeile an den Support senden.
        ///Wenn Sie Rechnerdatei / Ihre passende Seriennummer aus Email erhalten haben und in den Rechner kopieren möchten, beachten Sie bitte, dass die Datei nicht ANGEZEIGT, sondern HERUNTERGELADEN werden muss. ähnelt.
        /// </summary>
        internal static string SLSHardwareChangedOutsideWaitingPeriodMessage {
            get {
                return ResourceManager.GetString("SLSHardwareChangedOutsideWaitingPeriodMessage", _resourceCulture);
            }
        }

        internal static string SLSHardwareChangedOutsideWaitingPeriodMessageFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.SLSHardwareChangedOutsideWaitingPeriodMessage, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Sie benutzen ein Produkt, zu dessen aktiver Lizenz noch nicht alle Lizenzierungsschritte ausgeführt sind.
        ///Aktive Lizenzen bestehen dabei jeweils pro Anwendung und Seriennummer.
        ///Da noch nicht jeder der Schritte erledigt wurde, bleibt diese im Degraded 
        ///Mode. Betrifft: {0} ähnelt.
        /// </summary>
        internal static string SLSLicenseChangedMessage {
            get {
                return ResourceManager.GetString("SLSLicenseChangedMessage", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Sie haben Ihr Produkt deaktiviert.
        ///
        ///Datum: {0}
        ///Seriennummer: {1}
        ///HardwareFingerprint: {2}
        ///Ip: {3}
        ///AddInformation: {4}
        ///
        ///(diese Info wird auch bei SOP ange [Rest der Zeichenfolge wurde abgeschnitten]&quot;; ähnelt.
        /// </summary>
        internal static string SLSLicenseDeactivatedMessage {
            get {
                return ResourceManager.GetString("SLSLicenseDeactivatedMessage", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Ihr Arbeitsplatz kann keinen Kontakt zu unserem Lizenzierungsserver herstellen, weshalb die Nutzung von unserem Produkt auf unbestimmte Zeit möglich ist.
        /// ähnelt.
        /// </summary>
        internal static string SLSNoInternetConnectionMessage {
            get {
                return ResourceManager.GetString("SLSNoInternetConnectionMessage", _resourceCulture);
            }
        }

        internal static string SLSNoInternetConnectionMessageFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.SLSNoInternetConnectionMessage, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Ihr Arbeitsplatz kann innerhalb {0} Tagen oder jedes Mal beim Programmstart keine Verbindung mit unserem Lizenzierungsserver herstellen. Die Nutzung des Produktes mit den erworbenen Produkten ist für {1} noch möglich. Betrifft: {2} ähnelt.
        /// </summary>
        internal static string SLSNoInternetConnectionWarningMessage {
            get {
                return ResourceManager.GetString("SLSNoInternetConnectionWarningMessage", _resourceCulture);
            }
        }

        internal static string SLSNoInternetConnectionWarningMessageFormat(object arg0, object arg1, object arg2)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.SLSNoInternetConnectionWarningMessage, arg0, arg1, arg2);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Öffne die Administration.
        ///Bitte wähle Lizenzfreigabe -&gt; Seriennummern im Menü.
        ///Dort wählen Sie bitte die Seriennummer aus, die Sie aktivieren wollen und betätigen dann die Schaltfläche im oberen Bereich für die Art der Aktivierung,
        ///die Sie für diese Seriennummer vereinbart und wir im System hinterlegt haben.
        ///Je nach Software wird der Vorgang abgeschlossen (bei einem Rechner) oder Sie müssen/können eine Datei erstellen, die Sie per Mail senden, und
        ///später eine Antwort zur Aktivierung erhalten.
        /// ähnelt.
        /// </summary>
        internal static string SLSOpenAdminForActivationMessage {
            get {
                return ResourceManager.GetString("SLSOpenAdminForActivationMessage", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Job wurde erfolgreich ausgeführt ähnelt.
        /// </summary>
        internal static string str211 {
            get {
                return ResourceManager.GetString("str211", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Job wurde wegen Unmöglichkeit des Startens abgebrochen ähnelt.
        /// </summary>
        internal static string str212 {
            get {
                return ResourceManager.GetString("str212", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Job wurde wegen Einschränkungen aus Datenschutzgründen abgebrochen ähnelt.
        /// </summary>
        internal static string str213 {
            get {
                return ResourceManager.GetString("str213", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Job wurde wegen einer Unmöglichkeit der Rechteprüfung abgebrochen ähnelt.
        /// </summary>
        internal static string str214 {
            get {
                return ResourceManager.GetString("str214", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Rechteprüfung ist aus technischen Gründen fehlgeschlagen ähnelt.
        /// </summary>
        internal static string str215 {
            get {
                return ResourceManager.GetString("str215", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Job wurde wegen ungültiger Login-Information abgebrochen ähnelt.
        /// </summary>
        internal static string str216 {
            get {
                return ResourceManager.GetString("str216", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Job konnte nicht ausgeführt werden, da er bereits läuft.
        ///
        ///Der Job mit der Guid {0} wird bereits von einem anderen Prozess ausgeführt. ähnelt.
        /// </summary>
        internal static string str217 {
            get {
                return ResourceManager.GetString("str217", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Job konnte nicht ausgeführt werden, da seine Initialisierung fehlgeschlagen ist ähnelt.
        /// </summary>
        internal static string str218 {
            get {
                return ResourceManager.GetString("str218", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Job wurde wegen fehlender Lizenzierung abgebrochen ähnelt.
        /// </summary>
        internal static string str219 {
            get {
                return ResourceManager.GetString("str219", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Job wurde wegen in der Vergangenheit eingetretenem technischen Problem abgebrochen ähnelt.
        /// </summary>
        internal static string str220 {
            get {
                return ResourceManager.GetString("str220", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Plugin-Software überprüft die aktive EULA-Version: Nicht erkannt ähnelt.
        /// </summary>
        internal static string str221 {
            get {
                return ResourceManager.GetString("str221", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Plugin-Software überprüft die aktive EULA-Version:&lt;br /&gt;Guid = {0}&lt;br /&gt;Hash = {1} ähnelt.
        /// </summary>
        internal static string str222 {
            get {
                return ResourceManager.GetString("str222", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Ungültig ähnelt.
        /// </summary>
        internal static string str231 {
            get {
                return ResourceManager.GetString("str231", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Anbunummer 0 ist nicht angegeben. ähnelt.
        /// </summary>
        internal static string str232 {
            get {
                return ResourceManager.GetString("str232", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die ANBU nicht vorhanden oder gesperrt ähnelt.
        /// </summary>
        internal static string str233 {
            get {
                return ResourceManager.GetString("str233", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Mandant ist nicht angelegt ähnelt.
        /// </summary>
        internal static string str234 {
            get {
                return ResourceManager.GetString("str234", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Sie sind für diese Anbu nicht berechtigt. ähnelt.
        /// </summary>
        internal static string str235 {
            get {
                return ResourceManager.GetString("str235", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Wegen weiterer Fehler konnte der Mandant nicht angemeldet werden ähnelt.
        /// </summary>
        internal static string str236 {
            get {
                return ResourceManager.GetString("str236", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die globale Datenbank des Mandanten ist nicht angelegt bzw. hat keine gültige Adresse. ähnelt.
        /// </summary>
        internal static string str237 {
            get {
                return ResourceManager.GetString("str237", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Mandant ist für diese Anbu nicht angelegt ähnelt.
        /// </summary>
        internal static string str238 {
            get {
                return ResourceManager.GetString("str238", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Eine Handelsausblendung erlaubt diesen Handelsvorgang nicht ähnelt.
        /// </summary>
        internal static string str239 {
            get {
                return ResourceManager.GetString("str239", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die OL-Sicherheitsobjekt konnte nicht korrekt initialisiert werden ähnelt.
        /// </summary>
        internal static string str240 {
            get {
                return ResourceManager.GetString("str240", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Etiketteninformationen können nicht ermittelt werden ähnelt.
        /// </summary>
        internal static string str241 {
            get {
                return ResourceManager.GetString("str241", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Fehlermeldung beim ermitteln vom Etikettentexteinträge ähnelt.
        /// </summary>
        internal static string str242 {
            get {
                return ResourceManager.GetString("str242", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Task konnte nicht angelegt werden. ({0} hat kein Recht {1} anzulegen) ähnelt.
        /// </summary>
        internal static string TaskCreateErrorInfo {
            get {
                return ResourceManager.GetString("TaskCreateErrorInfo", _resourceCulture);
            }
        }

        internal static string TaskCreateErrorInfoFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.TaskCreateErrorInfo, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die ({0}) Inkorrekte Verwendung. ähnelt.
        /// </summary>
        internal static string TaskIncorrectUseErrorInfo {
            get {
                return ResourceManager.GetString("TaskIncorrectUseErrorInfo", _resourceCulture);
            }
        }

        internal static string TaskIncorrectUseErrorInfoFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.TaskIncorrectUseErrorInfo, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Task konnte eigene Eigenschaft &apos;TaskGuid&apos; nicht setzen. ({0} TaskGuid {1}) ähnelt.
        /// </summary>
        internal static string TaskPropertyErrorInfo {
            get {
                return ResourceManager.GetString("TaskPropertyErrorInfo", _resourceCulture);
            }
        }

        internal static string TaskPropertyErrorInfoFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.TaskPropertyErrorInfo, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Bitte geben Sie den Euro-Betrag ein, bis zu welchem Vorgänge nach Euro umgerechnet werden sollen:
        ///{0,20:f2} ähnelt.
        /// </summary>
        internal static string UmrechnungInputPrompt {
            get {
                return ResourceManager.GetString("UmrechnungInputPrompt", _resourceCulture);
            }
        }

        internal static string UmrechnungInputPromptFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.UmrechnungInputPrompt, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Ihre Eingabe ist ungültig. Bitte korrigieren Sie Ihre Eingabe.
        ///{0} ähnelt.
        /// </summary>
        internal static string UmrechnungInputWarning {
            get {
                return ResourceManager.GetString("UmrechnungInputWarning", _resourceCulture);
            }
        }

        internal static string UmrechnungInputWarningFormat(object arg0, object arg1, object arg2)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.UmrechnungInputWarning, arg0, arg1, arg2);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Fehlerbeschreibung {0}. ähnelt.
        /// </summary>
        internal static string UmsatzsteuerCalculationErrorBase {
            get {
                return ResourceManager.GetString("UmsatzsteuerCalculationErrorBase", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Berechnungs-Fehler für den Steuersatz Umsatzsteuer {0}:
        ///{1}. ähnelt.
        /// </summary>
        internal static string UmsatzsteuerCalculationErrorInfo {
            get {
                return ResourceManager.GetString("UmsatzsteuerCalculationErrorInfo", _resourceCulture);
            }
        }

        internal static string UmsatzsteuerCalculationErrorInfoFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.UmsatzsteuerCalculationErrorInfo, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der angegebene Steuersatz für Umsatzsteuer {0} konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string UmsatzsteuerNotFoundErrorBase {
            get {
                return ResourceManager.GetString("UmsatzsteuerNotFoundErrorBase", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der angegebene Steuersatz für Umsatzsteuer {0} konnte nicht gefunden werden. ähnelt.
        /// </summary>
        internal static string UmsatzsteuerNotFoundErrorInfo {
            get {
                return ResourceManager.GetString("UmsatzsteuerNotFoundErrorInfo", _resourceCulture);
            }
        }

        internal static string UmsatzsteuerNotFoundErrorInfoFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.UmsatzsteuerNotFoundErrorInfo, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Berechnungs-Fehler für den Steuersatz Umsatzsteuer {0}:. ähnelt.
        /// </summary>
        internal static string UmsatzsteuerVerkettungErrorBase {
            get {
                return ResourceManager.GetString("UmsatzsteuerVerkettungErrorBase", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Berechnungs-Fehler für den Steuersatz Umsatzsteuer {0}:
        ///Der Steuersatz enthält eine nicht zulässige Verkettung. ähnelt.
        /// </summary>
        internal static string UmsatzsteuerVerkettungErrorInfo {
            get {
                return ResourceManager.GetString("UmsatzsteuerVerkettungErrorInfo", _resourceCulture);
            }
        }

        internal static string UmsatzsteuerVerkettungErrorInfoFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.UmsatzsteuerVerkettungErrorInfo, arg0);
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Im Anwenderdatenfeld {0} bzw. im Projektanwenderdatenfeld wurde kein Wert übertragen. Die Bearbeitung wird nun so fortgesetzt als ob die sonstige Art nicht zugewiesen wäre. ähnelt.
        /// </summary>
        internal static string UserDefinedFieldEmptyValueWarning {
            get {
                return ResourceManager.GetString("UserDefinedFieldEmptyValueWarning", _resourceCulture);
            }
        }

        internal static string UserDefinedFieldEmptyValueWarningFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.UserDefinedFieldEmptyValueWarning, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der EUR-Kurs am Beitrittsstichtag konnte nicht gefunden werden (Jahr: {0}). ähnelt.
        /// </summary>
        internal static string WaehrungEURKurseBeitrittNotFoundError {
            get {
                return ResourceManager.GetString("WaehrungEURKurseBeitrittNotFoundError", _resourceCulture);
            }
        }

        internal static string WaehrungEURKurseBeitrittNotFoundErrorFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.WaehrungEURKurseBeitrittNotFoundError, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der EUR-Kurs zum Beitrittsstichtag wurde nicht gefunden (Jahr: {0}). ähnelt.
        /// </summary>
        internal static string WaehrungEURKurseNotFoundError {
            get {
                return ResourceManager.GetString("WaehrungEURKurseNotFoundError", _resourceCulture);
            }
        }

        internal static string WaehrungEURKurseNotFoundErrorFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.WaehrungEURKurseNotFoundError, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Es wurde keine gültige Berechnungsart der Parität zu EUR eingetragen (Code {0}). Beispiele für eine gültige Berechnung: 1E4, 1E2, 1, 1E-2, 1E-4 ähnelt.
        /// </summary>
        internal static string WaehrungInvalidEurParitaetError {
            get {
                return ResourceManager.GetString("WaehrungInvalidEurParitaetError", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Fehlerbeschreibung: {0}. ähnelt.
        /// </summary>
        internal static string WaehrungKursberechnungErrorBase {
            get {
                return ResourceManager.GetString("WaehrungKursberechnungErrorBase", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Berechnungs-Fehler für den Währungskurs {0} zur Währung {1}:
        ///{2}. ähnelt.
        /// </summary>
        internal static string WaehrungKursberechnungErrorInfo {
            get {
                return ResourceManager.GetString("WaehrungKursberechnungErrorInfo", _resourceCulture);
            }
        }

        internal static string WaehrungKursberechnungErrorInfoFormat(object arg0, object arg1, object arg2)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.WaehrungKursberechnungErrorInfo, arg0, arg1, arg2);
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Kurse konnten nicht eingelesen werden ähnelt.
        /// </summary>
        internal static string WaehrungKurseError {
            get {
                return ResourceManager.GetString("WaehrungKurseError", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Fehlerbeschreibung: {0}. ähnelt.
        /// </summary>
        internal static string WaehrungKursErrorBase {
            get {
                return ResourceManager.GetString("WaehrungKursErrorBase", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Währungskurs {0} zur Währung {1} konnte nicht gefunden werden. Bitte passen Sie die Suchparameter an und versuchen Sie es erneut. ähnelt.
        /// </summary>
        internal static string WaehrungKursErrorInfo {
            get {
                return ResourceManager.GetString("WaehrungKursErrorInfo", _resourceCulture);
            }
        }

        internal static string WaehrungKursErrorInfoFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.WaehrungKursErrorInfo, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Betriebsstätte mit der Nummer &quot;{0}&quot; wurde nicht angelegt. ähnelt.
        /// </summary>
        internal static string WaehrungMandantNotFoundErrorMessage {
            get {
                return ResourceManager.GetString("WaehrungMandantNotFoundErrorMessage", _resourceCulture);
            }
        }

        internal static string WaehrungMandantNotFoundErrorMessageFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.WaehrungMandantNotFoundErrorMessage, arg0);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Währungstabellen nach Überschreiten der Euro-Indexgrenze dürfen nicht mehr erweitert werden.
        ///{0} ähnelt.
        /// </summary>
        internal static string WaehrungNotEurKompatibleErrorBase {
            get {
                return ResourceManager.GetString("WaehrungNotEurKompatibleErrorBase", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Berechnungsfehler für die Mandantenwährung:
        ///
        ///Währung: {0}
        ///Code: {1} ähnelt.
        /// </summary>
        internal static string WaehrungNotEurKompatibleErrorInfo {
            get {
                return ResourceManager.GetString("WaehrungNotEurKompatibleErrorInfo", _resourceCulture);
            }
        }

        internal static string WaehrungNotEurKompatibleErrorInfoFormat(object arg0, object arg1)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.WaehrungNotEurKompatibleErrorInfo, arg0, arg1);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Fehlerbeschreibung: {0} ähnelt.
        /// </summary>
        internal static string WaehrungNotFoundErrorBase {
            get {
                return ResourceManager.GetString("WaehrungNotFoundErrorBase", _resourceCulture);
            }
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Währung {0} wurde nicht gefunden. Bitte prüfen Sie folgenden Pfad auf .LOG Dateien: {1} ähnelt.
        /// </summary>
        internal static string WaehrungNotFoundErrorInfo {
            get {
                return ResourceManager.GetString("WaehrungNotFoundErrorInfo", _resourceCulture);
            }
        }

        internal static string WaehrungNotFoundErrorInfoFormat(object arg0)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.WaehrungNotFoundErrorInfo, arg0, string.Empty);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Fehlerbeschreibung: {0}. ähnelt.
        /// </summary>
        internal static string WaehrungUmrechnungErrorBase {
            get {
                return ResourceManager.GetString("WaehrungUmrechnungErrorBase", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Berechnungs-Fehler für den Umrechnungskurs {0} zur Währung {1}:
        ///{2}. ähnelt.
        /// </summary>
        internal static string WaehrungUmrechnungErrorInfo {
            get {
                return ResourceManager.GetString("WaehrungUmrechnungErrorInfo", _resourceCulture);
            }
        }

        internal static string WaehrungUmrechnungErrorInfoFormat(object arg0, object arg1, object arg2)  {
            return string.Format(Renlarex.OfficeLine.Engine.Properties.Resources.WaehrungUmrechnungErrorInfo, arg0, arg1, arg2);
        }

        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Ziffern ähnelt.
        /// </summary>
        internal static string Ziffern {
            get {
                return ResourceManager.GetString("Ziffern", _resourceCulture);
            }
        }
    }
}
