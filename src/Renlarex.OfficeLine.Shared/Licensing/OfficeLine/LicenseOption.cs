/*
 * Gives the licence options of the system, Rewe / Wawi and production regions a second set of
 * names. Every member except two takes its value straight from a LicenseOptions member, so a value
 * here equals the bit it names there. Renaming a member here changes the name the adapter reads.
 * Renaming the source member only breaks the initializer. The regions group members for reading
 * and carry no value of their own.
 */
namespace Renlarex.Licensing.OfficeLine
{
  /// <summary>
  /// The licence options under the names the usage-data adapter reads them by. Each one is the bit
  /// of <see cref="LicenseOptions"/> that stands for the same option; the module whose licence is
  /// asked decides what the bit means.
  /// </summary>
  [System.Flags]
  public enum LicenseOption
  {
      #region System
      /// <summary>
      /// Each initializer copies the source bit unchanged. Because of [Flags], options can be
      /// combined with | and tested with HasFlag, but only where the copied bits differ.
      /// </summary>
      Basic = LicenseOptions.Line50,
      Business = LicenseOptions.Line100,
      LanguageEnglish = LicenseOptions.LanguageEnglish,
      LanguageOther = LicenseOptions.OtherLanguages,
      OptionsInstallation = LicenseOptions.AddInOption,
      AppDesigner = LicenseOptions.ModifyFrontEnd,
      AppDesigner2 = LicenseOptions.ModifyBusiness,
      SecurityPackage = LicenseOptions.SysSicherheitspaket,
      KPI = LicenseOptions.SysKennzahlensystem,
      SubscriptionProtection = LicenseOptions.SysSubscription,
      UserCAL = LicenseOptions.SysUserCAL,
      Sage100 = LicenseOptions.SysSage100,
      Advanced = LicenseOptions.SysAdvanced,
      Webshop = LicenseOptions.SysWebShop,
      OfficeLine24 = LicenseOptions.SysOfficeLine24,
      Oldtimer = LicenseOptions.SysOldTimer,
      FlexibleDataAnalysis = LicenseOptions.SysFlexibleDatenanalyse,
      Kommunikationspaket = LicenseOptions.SysKommunikationspaket,
      ErweiterteDruckerEinstellungen = LicenseOptions.SysErweiterteDruckersteuerung,
      AppDesignerExtended = LicenseOptions.ExtendedDesigner,
      CrmIntegration = LicenseOptions.CRMIntegration,
      CrmSageUK = LicenseOptions.CRMIntegrationAngepasst,

      /// <summary>
      /// No bit of the option words stands for these two; they take bit 29, which no option of
      /// any module uses.
      /// </summary>
      Workflow = 1 << 29,
      /// <summary>
      /// Workflow and OhneOPVerwaltung have the same value, so they compare equal. ToString or
      /// Enum.GetName of that value gives only one of the two names, and code working from the
      /// number alone cannot tell which option was meant.
      /// </summary>
      OhneOPVerwaltung = 1 << 29,
      #endregion

      #region Rewe / Wawi
      /// <summary>
      /// Names in this region drop the Rewe, Wawi and Wawi2 prefixes of their sources. Several,
      /// such as Erbis or Budget, do not echo the source name at all, so trace an option by its
      /// initializer rather than by its name.
      /// </summary>
      Dubletten = LicenseOptions.ReweAbfDubletten,
      RechnungsEingangsProzess = LicenseOptions.ReweAbfRechnungsEingangsProzess,
      Anbu = LicenseOptions.ReweAnbu,
      Azv = LicenseOptions.ReweAZV,
      Budget = LicenseOptions.ReweErweiterteKostenumlage,
      Erbis = LicenseOptions.ReweGirostar,
      Ias = LicenseOptions.ReweIAS,
      Konsolidierung = LicenseOptions.ReweKonzernrechnungswesen,
      Electr_Banking = LicenseOptions.ReweOnlinebanking,
      Datev = LicenseOptions.ReweDatevImport,
      Produktion = LicenseOptions.WawiProduktion,
      Absatzplanung = LicenseOptions.WawiAbsatzplanung,
      Chargen = LicenseOptions.WawiChargen,
      EdiExport = LicenseOptions.WawiEdiExport,
      EdiImport = LicenseOptions.WawiEdiImport,
      LieferantenWarenUeberwachung = LicenseOptions.WawiErweiterteLieferantenüberwachung,
      Warehousing = LicenseOptions.WawiErweitertesLager,
      Intrastat = LicenseOptions.WawiIntrastat,
      Kommissionierung = LicenseOptions.WawiKommissionierung,
      ProdukonfiCollector = LicenseOptions.WawiProduktkonfigurator,
      Projektaufträge = LicenseOptions.WawiProjekt,
      Rahmenauftraege = LicenseOptions.WawiRahmenauftraege,
      Unternehmensworkflow = LicenseOptions.WawiUnternehmensworkflow,
      Varianten = LicenseOptions.WawiVarianten,
      Vertragsverwaltung = LicenseOptions.WawiVertragsverwaltung,
      NonGrantArticles = LicenseOptions.Wawi2NichtSkontierfaehigeArtikel,
      CombinedProceeding = LicenseOptions.Wawi2SammelrechnungEK,
      Zugferd = LicenseOptions.Wawi2Zugferd,
      #endregion

      #region Production
      /// <summary>
      /// Production names drop the Pps prefix. GrundRechenprogramm maps to
      /// PpsGrafischeResssourcenplanung, so here too the name need not match its source.
      /// </summary>
      BdeGrundmodul = LicenseOptions.PpsBdeGrundmodul,
      Disposition = LicenseOptions.PpsFertigungsdisposition,
      FlexKalkulation = LicenseOptions.PpsFlexibleKalkulation,
      Fremdfertigung = LicenseOptions.PpsFremdfertigung,
      GrundRechenprogramm = LicenseOptions.PpsGrafischeResssourcenplanung,
      Projektcockpit = LicenseOptions.PpsProjektcockpit,
      Projektfertigung = LicenseOptions.PpsProjektfertigung
      #endregion
  }
}
