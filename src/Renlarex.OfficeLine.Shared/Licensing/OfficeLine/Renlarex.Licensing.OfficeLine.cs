namespace Renlarex.Licensing.OfficeLine
{
  using Renlarex.Core.Licensing;
  using Renlarex.OfficeLine.Shared;
  using System;

  /// <summary>
  /// Provides method to test existence of license options and country assignments.
  /// </summary>
  public interface ILicense
  {
      #region Properties
      /// <summary>
      /// ReasonForFailure gives the text that goes with Failed.
      /// </summary>
      bool Failed { get; }
      string ReasonForFailure { get; }

      ApplicationToken ApplicationToken { get; }

      int Mandators { get; }

      string FullSerialNumber { get; }

      string Info { get; }

      int ProductLine { get; }

      int Country { get; }

      int ProductCode { get; }

      int SerialNumber { get; }

      /// <summary>
      /// Gets the license options.
      /// </summary>
      int Options { get; }

      LicenseStatus Status { get; }

      int Clients { get; }

      string Value1 { get; }

      string Value2 { get; }

      DateTime ExpiryDate { get; }

      DateTime ValidFrom { get; }

      DateTime ValidTo { get; }
      #endregion

      #region Methods
      bool IsValid();

      /// <summary>
      /// The country is passed as Int16. CountryId values (largest 32) fit within that range.
      /// </summary>
      bool CountryAvailable(Int16 country);
      /// <summary>
      /// An optionFlags argument can combine several bits with bitwise OR. The matchAll overloads
      /// let callers choose how a combined mask is judged.
      /// </summary>
      bool OptionAvailable(int optionFlags);
      bool OptionAvailable(int optionFlags, bool matchAll);
      bool OptionAvailable(int optionFlags, bool matchAll, bool ignoreSuppressedOptions);

      /// <summary>
      /// Takes option bits and a country together, in the same forms as OptionAvailable and
      /// CountryAvailable.
      /// </summary>
      bool Validate(int optionFlags, Int16 country);
      bool Validate(int optionFlags, Int16 country, bool matchAll, bool ignoreSuppressedOptions);
      #endregion
  }

  /// <summary>
  /// Declaration of an interface to get access to license information.
  /// </summary>
  public interface ILicenseAdapter
  {
      /// <summary>
      /// The Try prefix signals that no item found is a normal outcome for a product line, code and
      /// version combination.
      /// </summary>
      LicenseItem TryGetLicenseItem(int productLine, int productCode, int version);

      LicenseCustomerInfo GetLicenseCustomerInfo();

      string GetLicenseDescription();

      string GetLicenseXml();

      void ReplaceCurrentLicense(string newLicenseFile);

      /// <summary>
      /// Counterpart of ReplaceCurrentLicense that the name marks as skipping its check.
      /// </summary>
      void ReplaceCurrentLicenseWithoutCheck(string newLicense);

      void MergeWithCurrentLicense(string newLicenseFile);

      /// <summary>
      /// Activates all document types.
      /// </summary>
      bool ActivateDmsDocTypes(string dmsArchiveId);

      void Clear();
  }

  public interface ILicensePolicy
  {
      ILicense GetLicense(ApplicationToken applicationToken);

      LicenseCustomerInfo GetLicenseCustomerInfo();

      void Clear();
  }

  /// <summary>
  /// Defines license options needed internally only.
  /// </summary>
  internal enum InternalLicenseOptions
  {
      /// <summary>
      /// Bit 1 = 2 matches LicenseOptionsSystem.MehrbenutzerKomfortfunktionen. It has no System
      /// entry in LicenseOptions, where bit 1 is a Wawi, Xrm or designer option.
      /// </summary>
      SysMehrbenutzerKomfortfunktionen = 0x00000002
  }

  /// <summary>
  /// Composite members are unions of the single bits: PublicApplicationAndSubApplication = 7 and
  /// PublicSubApplication = 5.
  /// </summary>
  [Flags]
  public enum LicenseAvailability
  {
    None = 0,
    Public = 1,
    Application = 2,
    SubApplication = 4,
    Switchable = 8,
    PublicApplicationAndSubApplication = Public | Application | SubApplication,
    PublicSubApplication = Public | SubApplication,
    /// <summary>
    /// Names of the same flags as other versions read them: a public application, one that can be
    /// licensed as a sub-application, and one whose use is switched in the settings.
    /// </summary>
    PublicApplication = Public,
    Licensable = SubApplication,
    LicensableInSettings = Switchable,
  }

  /// <summary>
  /// Each module reads the same int option word, so bit positions repeat across regions. For
  /// example, AddInOption, ReweAbfMehrbenutzerKomfortfunktionen, Wawi2Zugferd and PpsProjektcockpit
  /// are all 1 &lt;&lt; 12 = 4096. Because these are aliases, ToString and Enum.GetName may return
  /// any of the equal names, and a bit test cannot tell modules apart.
  /// </summary>
  [Flags]
  public enum LicenseOptions
  {
      #region System

      /// <summary>
      /// Line50 (128) and Line100 (256) have the same values in every per-module enum below, so
      /// they can be tested without knowing the module.
      /// </summary>
      Line50 = 1 << 7,

      Line100 = 1 << 8,

      /// <summary>
      /// Application can be used as an add-in.
      /// </summary>
      AddInOption = 1 << 12,

      /// <summary>
      /// Front-end modifications allowed.
      /// </summary>
      ModifyFrontEnd = 1 << 13,

      /// <summary>
      /// Business modifications allowed.
      /// </summary>
      ModifyBusiness = 1 << 14,

      /// <summary>
      /// Version with language feature.
      /// </summary>
      LanguageEnglish = 1 << 16,

      /// <summary>
      /// Other Languages.
      /// </summary>
      OtherLanguages = 1 << 18,

      /// <summary>
      /// Options can be locked.
      /// </summary>
      SysSicherheitspaket = 1 << 0,

      /// <summary>
      /// KPI system for ERP.
      /// </summary>
      SysKennzahlensystem = 1 << 2,

      /// <summary>
      /// Bits 10 and 11 also belong to Rewe, Wawi, Wawi2 and Pps options in this enum; only the
      /// module being licensed tells them apart.
      /// </summary>
      SysSubscription = 1 << 10,

      SysSage100 = 1 << 11,

      SysUserCAL = 1 << 15,

      SysAdvanced = 1 << 19,

      SysConnect = 1 << 20,

      SysFlexibleDatenanalyse = 1 << 21,

      SysWebShop = 1 << 22,

      SysOldTimer = 1 << 23,

      SysOfficeLine24 = 1 << 24,

      SysOfficeOnline = 1 << 25,

      SysOfficeOnlineExtra = 1 << 26,

      SysKommunikationspaket = 1 << 27,

      SysErweiterteDruckersteuerung = 1 << 28,
      #endregion

      #region Rewe
      /// <summary>
      /// Multi user features.
      /// </summary>
      ReweAbfMehrbenutzerKomfortfunktionen = 1 << 12,

      ReweAbfDubletten = 1 << 20,

      ReweAbfRechnungsEingangsProzess = 1 << 14,

      ReweAZV = 1 << 0,

      ReweAnbu = 1 << 2,

      ReweErweiterteKostenumlage = 1 << 3,

      ReweGirostar = 1 << 4,

      ReweVollversion = 1 << 5,

      ReweKonzernrechnungswesen = 1 << 10,

      ReweIAS = 1 << 21,

      ReweOnlinebanking = 1 << 22,

      ReweDatevImport = 1 << 23,

      #endregion

      #region Wawi
      WawiVersand = 1 << 0,

      WawiVertragsverwaltung = 1 << 1,

      WawiChargen = 1 << 2,

      WawiIntrastat = 1 << 3,

      WawiUnternehmensworkflow = 1 << 4,

      WawiEdiImport = 1 << 10,

      WawiVarianten = 1 << 11,

      WawiErweitertesLager = 1 << 15,

      WawiKommissionierung = 1 << 19,

      WawiProjekt = 1 << 21,

      WawiProduktion = 1 << 22,

      WawiAbsatzplanung = 1 << 23,

      WawiRahmenauftraege = 1 << 25,

      WawiProduktkonfigurator = 1 << 26,

      WawiErweiterteLieferantenüberwachung = 1 << 28,

      /// <summary>
      /// 1 &lt;&lt; 30 is the highest bit used. 1 &lt;&lt; 31 would be int.MinValue, a negative
      /// value, in this int-based enum.
      /// </summary>
      WawiEdiExport = 1 << 30,

      /// <summary>
      /// Wawi2 bits reuse Wawi positions 10 to 12 (EdiImport, Varianten,
      /// MehrbenutzerKomfortfunktionen), so they must be tested against a separate option word.
      /// </summary>
      Wawi2NichtSkontierfaehigeArtikel = 1 << 10,

      Wawi2SammelrechnungEK = 1 << 11,

      Wawi2Zugferd = 1 << 12,
      #endregion

      #region Production    
      PpsFertigungsdisposition = 1 << 3,

      PpsFlexibleKalkulation = 1 << 4,

      PpsFremdfertigung = 1 << 5,

      PpsGrafischeResssourcenplanung = 1 << 10,

      PpsProjektfertigung = 1 << 11,

      PpsProjektcockpit = 1 << 12,

      PpsBdeGrundmodul = 1 << 19,

      #endregion

      #region Xrm
      /// <summary>
      /// XrmBasic, BasicDesigner and CRMIntegration occupy bits 0 to 2 alongside Sys, Rewe and Wawi
      /// options, so the values are equal across those modules.
      /// </summary>
      XrmBasic = 1 << 0,

      XrmProfessional = 1 << 1,

      XrmEnterprise = 1 << 2,
      #endregion

      #region AppDesigner
      BasicDesigner = 1 << 1,

      ProfessionalDesigner = 1 << 2,

      ExtendedDesigner = 1 << 0,

      InternalDeveloper = 1 << 30,
      #endregion

      #region Integration
      CRMIntegration = 1 << 0,

      CRMIntegrationAngepasst = 1 << 1
      #endregion
  }

  /// <summary>
  /// The per-module enums below must keep bit values identical to their counterparts in
  /// LicenseOptions, because both describe the same option word.
  /// </summary>
  [Flags]
  public enum LicenseOptionsAppDesigner
  {
      Line50 = 1 << 7,

      Line100 = 1 << 8,

      BasicDesigner = 1 << 1,

      ProfessionalDesigner = 1 << 2,

      ExtendedDesigner = 1 << 0,

      InternalDeveloper = 1 << 30
  }

  [Flags]
  public enum LicenseOptionsBDE
  {
      Line50 = 1 << 7,

      Line100 = 1 << 8,
  }

  [Flags]
  public enum LicenseOptionsDMS
  {
      Line50 = 1 << 7,

      Line100 = 1 << 8,
  }

  [Flags]
  public enum LicenseOptionsIntegration
  {
      Line50 = 1 << 7,

      Line100 = 1 << 8,

      CRMIntegration = 1 << 0,

      CRMIntegrationAngepasst = 1 << 1
  }

  [Flags]
  public enum LicenseOptionsProduktKonfigurator
  {
      Line50 = 1 << 7,

      Line100 = 1 << 8,
  }

  [Flags]
  public enum LicenseOptionsProduktion
  {
      Line50 = 1 << 7,

      Line100 = 1 << 8,

      /// <summary>
      /// Fertigungsdisposition
      /// </summary>
      /// <remarks>
      /// Das ausgewählte Lizenzoptions-Flag ist gesetzt.
      /// </remarks>
      Fertigungsdisposition = 1 << 3,

      /// <summary>
      /// Flexible Kalkulation
      /// </summary>
      /// <remarks>
      /// Das ausgewählte Lizenzoptions-Flag ist gesetzt.
      /// </remarks>
      FlexibleKalkulation = 1 << 4,

      /// <summary>
      /// Fremdfertigung
      /// </summary>
      /// <remarks>
      /// Das ausgewählte Lizenzoptions-Flag ist gesetzt.
      /// </remarks>
      Fremdfertigung = 1 << 5,

      /// <summary>
      /// Grafische Ressourcenplanung
      /// </summary>
      /// <remarks>
      /// Das ausgewählte Lizenzoptions-Flag ist gesetzt.
      /// </remarks>
      GrafischeResssourcenplanung = 1 << 10,

      /// <summary>
      /// Projektfertigung
      /// </summary>
      /// <remarks>
      /// Das ausgewählte Lizenzoptions-Flag ist gesetzt.
      /// </remarks>
      Projektfertigung = 1 << 11,

      /// <summary>
      /// Projektcockpit
      /// </summary>
      /// <remarks>
      /// Das ausgewählte Lizenzoptions-Flag ist gesetzt.
      /// </remarks>
      Projektcockpit = 1 << 12,

      BDEGrundmodul = 1 << 19
  }

  [Flags]
  public enum LicenseOptionsRewe
  {
      Line50 = 1 << 7,

      Line100 = 1 << 8,

      /// <summary>
      /// Multi user features.
      /// </summary>
      MehrbenutzerKomfortfunktionen = 1 << 12,

      Dubletten = 1 << 20,

      RechnungsEingangsProzess = 1 << 14,

      AZV = 1 << 0,

      Anbu = 1 << 2,

      ErweiterteKostenumlage = 1 << 3,

      Girostar = 1 << 4,

      Vollversion = 1 << 5,

      Konzernrechnungswesen = 1 << 10,

      IAS = 1 << 21,

      Onlinebanking = 1 << 22,

      DatevImport = 1 << 23,

      /// <summary>
      /// Account reconciliation. The policy toggles this bit, so it is available unless the licence
      /// item carries it. Bit 24 is unused by the other Rewe options.
      /// </summary>
      AccountReconciliationAvailable = 1 << 24
  }

  /// <summary>
  /// Unlike LicenseOptions, this enum has MehrbenutzerKomfortfunktionen at bit 1.
  /// </summary>
  [Flags]
  public enum LicenseOptionsSystem
  {
      Sicherheitspaket = 1 << 0,

      /// <summary>
      /// System wide multi user features.
      /// </summary>
      MehrbenutzerKomfortfunktionen = 1 << 1,

      /// <summary>
      /// KPI system for ERP.
      /// </summary>
      Kennzahlensystem = 1 << 2,

      /// <summary>
      /// Data edit parts of the Control Center.
      /// </summary>
      DataEditor = 1 << 3,

      Subscription = 1 << 10,

      Sage100 = 1 << 11,

      UserCAL = 1 << 15,

      Advanced = 1 << 19,

      Connect = 1 << 20,

      FlexibleDatenanalyse = 1 << 21,

      WebShop = 1 << 22,

      OldTimer = 1 << 23,

      OfficeLine24 = 1 << 24,

      OfficeOnline = 1 << 25,

      OfficeOnlineExtra = 1 << 26,

      Kommunikationspaket = 1 << 27,

      ErweiterteDruckersteuerung = 1 << 28,

      Line50 = 1 << 7,

      Line100 = 1 << 8,

      /// <summary>
      /// Application can be used as an add-in.
      /// </summary>
      AddInOption = 1 << 12,

      /// <summary>
      /// Front-end modifications allowed.
      /// </summary>
      ModifyFrontEnd = 1 << 13,

      /// <summary>
      /// Business modifications allowed.
      /// </summary>
      ModifyBusiness = 1 << 14,

      /// <summary>
      /// Version with language feature.
      /// </summary>
      LangageEnglish = 1 << 16,

      /// <summary>
      /// Other Languages.
      /// </summary>
      OtherLanguages = 1 << 18,

      /// <summary>
      /// Marks an application licence of a subscription customer (set by the policy, never read
      /// from the licence). Bit 9 is used by no module's options.
      /// </summary>
      IsSubscription = 1 << 9
  }

  [Flags]
  public enum LicenseOptionsWawi
  {
      Line50 = 1 << 7,

      Line100 = 1 << 8,

      /// <summary>
      /// Multi user features.
      /// </summary>
      MehrbenutzerKomfortfunktionen = 1 << 12,

      Dubletten = 1 << 20,

      RechnungsEingangsProzess = 1 << 14,

      Versand = 1 << 0,

      Vertragsverwaltung = 1 << 1,

      Chargen = 1 << 2,

      Intrastat = 1 << 3,

      Unternehmensworkflow = 1 << 4,

      EdiImport = 1 << 10,

      Varianten = 1 << 11,

      ErweitertesLager = 1 << 15,

      Kommissionierung = 1 << 19,

      Projekt = 1 << 21,

      Produktion = 1 << 22,

      Absatzplanung = 1 << 23,

      Rahmenauftraege = 1 << 25,

      Produktkonfigurator = 1 << 26,

      ErweiterteLieferantenüberwachung = 1 << 28,

      EdiExport = 1 << 30,
  }

  /// <summary>
  /// This enum has no Line50 or Line100 members, unlike the other per-module enums.
  /// </summary>
  [Flags]
  public enum LicenseOptionsWawi2
  {
    NichtSkontierfaehigeArtikel = 1 << 10,

    SammelrechnungEK = 1 << 11,

    Zugferd = 1 << 12
  }

  [Flags]
  public enum LicenseOptionsWorkflow
  {
      Line50 = 1 << 7,

      Line100 = 1 << 8
  }

  [Flags]
  public enum LicenseOptionsXRM
  {
      Line50 = 1 << 7,

      Line100 = 1 << 8,

      Basic = 1 << 0,

      Professional = 1 << 1,

      Enterprise = 1 << 2
  }
}
