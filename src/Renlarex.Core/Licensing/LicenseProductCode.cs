/*
 * Assigns numeric codes to licensed products, grouped into product families. Codes repeat across
 * families and sometimes within one, so a value alone does not tell which member was meant.
 * Equality checks cannot tell such members apart, and Enum.ToString on a shared value may return
 * any of its names. In the OL members, each demo code is its base code plus 900.
 */
namespace Renlarex.Core.Licensing
{
    /// <summary>
    /// Codes of the licensed products (can easily be differentiated by name)
    /// </summary>
    public enum LicenseProductCode
    {
        #region Demo

        /// <summary>
        /// Equals the 900 offset that the OL demo codes add to their base codes.
        /// </summary>
        Demo = 900,

        #endregion

        #region OL

        #region Server Komponenten

        /// <summary>
        /// Example of the offset: OLSystem is 1 and OLSystemDemo 901; OLProdKonf is 52, giving
        /// OLProdKonfDemo 952.
        /// </summary>
        OLSystem = 1,
        OLSystemDemo = 901,

        OLRewe = 10,
        OLReweDemo = 910,

        OLABF = 40,
        OLABFDemo = 940,

        OLABF2 = 41,
        OLABF2Demo = 941,

        OLProd = 50,
        OLProdDemo = 950,

        OLProdKonf = 52,
        OLProdKonfDemo = 952,

        OLBDE = 53,
        OLBDEDemo = 953,

        #endregion

        #region Client Komponenten

        #endregion

        OLReadOnlyClient = 54,
        OLReadOnlyClientDemo = 954,

        OLWebClient = 56,
        OLWebClientDemo = 956,

        OLFullClient = 57,
        OLFullClientDemo = 957,

        // produkt kundenmanager

        OLxRM = 60,
        OLxRMDemo = 960,

        OLxRMBasic = 61,
        OLxRMBasicDemo = 961,

        OLxRMProfessional = 62,
        OLxRMProfessionalDemo = 962,

        OLxRMEnterprise = 63,
        OLxRMEnterpriseDemo = 963,

        // produkt Workflow

        OLAufgabenCenter = 70,
        OLAufgabenCenterDemo = 970,

        OLWorkflow = 72,
        OLWorkflowDemo = 972,

        // produkt BI

        OLBI = 75,
        OLBIDemo = 975,

        OLAppServer = 76,
        OLAppServerDemo = 976,

        DMS = 77,
        DMSDemo = 977,

        AppDesigner = 78,
        AppDesignerDemo = 978,

        DMSExtern = 79,
        DMSExternDemo = 979,

        OL3RdParty = 90,
        OL3RdPartyDemo = 990,

        OLIntegration = 92,
        OLIntegrationDemo = 992,

        PLCommon = 98,
        PLCommonDemo = 998,

        /// <summary>
        /// Has no demo counterpart, and its value 6 is shared with KmOfficeLine and BIOfficeLine.
        /// </summary>
        OLMobile = 6,

        #endregion


        #region IDEAL

        BLGrundpaketDBR = 82,

        BLGrundpaketHWPWin = 80,

        BLGrundpaketHWPWin81 = 81,

        BLGrundpaketLeistungsverzeichnis = 85,

        /// <summary>
        /// Value 70 also belongs to OLAufgabenCenter and PCKReise, so a switch over this enum
        /// cannot list these names as separate cases.
        /// </summary>
        BLGrundpaketPrimusSQL = 70,

        BLGrundpaketWerkstatt = 90,

        BLLeistungsUndProduktkonfigurator = 86,

        BLMigrationFremdprogramme = 380,

        BLUpdateHWPDOS_Line100 = 280,

        BLUpdateHWPDOS_Line50 = 680,

        BLUpdateHWPWin_Line100 = 180,

        BLUpdateHWPWin_Line50 = 780,

        BLUpdateLine25_Line50 = 580,

        BLUpdateLine50_Line100 = 480,

        BLZVSHKDBR = 99,

        #endregion

        #region PC Kaufmann

        /// <summary>
        /// Shares 40 with OLABF and CLABF; each family numbers its products independently of the
        /// others.
        /// </summary>
        PCKABF = 40,

        PCKFibu = 10,

        PCKHandwerk = 25,

        PCKHandwerkPro = 35,

        PCKPro = 1,

        PCKStandard = 2,

        PCKStart = 3,

        PCKStartUp = 4,

        PCKBuchhalter = 8,

        PCKFreiberufler = 9,

        PCKEUER = 11,

        PCKKabu = 12,

        PCKFaktura = 41,

        PCKLohn = 60,

        PCKReise = 70,

        #endregion
        
        #region CLIENTS

        pccCLAnbu = 20,

        CLABF = 40,

        CLBewe = 30,

        CLClients = 90,

        CLFibu = 10,

        CLForm = 80,

        CLLohn = 60,

        CLLohnSource = 65,

        CLPlugIn = 91,

        CLProd = 50,

        CLProdSource = 55,

        CLReweSource = 15,

        CLSystem = 1,

        CLWawiSource = 45,

        #endregion
        
        #region FOCUS

        FocusABF = 94,

        FocusEUER = 91,

        FocusFibu = 90,

        FocusKabu = 92,

        FocusLohn = 80,

        FocusReise = 85,

        #endregion


        Internal1 = 95,

        #region Kundenmanager

        KmBranchenLine = 1,

        KmClassicLine = 3,

        KmGS = 8,

        KmOfficeLine = 6,

        KmPCKaufmann = 2,

        #endregion

        #region BI

        BIClassicLine = 3,

        BIOfficeLine = 6,

        #endregion

        #region LUM

        LUMApp = 1,

        #endregion


        #region SP

        /// <summary>
        /// Within this family several pairs are aliases for one value: spEntgelt and spLohn (2),
        /// spInfo and spPersMgmt (3), spHochrechnung and spPersKostenPlanung (7),
        /// spMitarbeiterportal and spSelfService (10), spGDPdU and spIDEA (11), spSeminar and
        /// spWeiterbildung (16).
        /// </summary>
        spAIS = 13,

        spBewerber = 15,

        spBewerberOnline = 14,

        spCharter = 12,

        spEntgelt = 2,

        spExtBruttolohnerfassung = 9,

        spFehlzeiten = 5,

        spGDPdU = 11,

        spHochrechnung = 7,

        spIDEA = 11,

        spInfo = 3,

        spLohn = 2,

        spMitarbeiterportal = 10,
        
        spOfflineReiseErfassung = 17,

        spPersKostenPlanung = 7,

        spPersMgmt = 3,

        spReise = 4,

        spSDAM = 8,

        spSelfService = 10,

        spSeminar = 16,
        spWeiterbildung = 16,

        spZeitwirtschaft = 18,

        #endregion

        #region CRYSTAL

        /// <summary>
        /// Reuses 1, which is also held by OLSystem, PCKPro, CLSystem, KmBranchenLine, LUMApp and
        /// ApplicationServer.
        /// </summary>
        crtSystem = 1,

        #endregion

        #region Other

        /// <summary>
        /// This product code is 10; the ACT member of LicenseProductLine is a separate enum value,
        /// 7.
        /// </summary>
        ACT = 10,

        AISOfficeLine = 16,

        ApplicationServer = 1,

        Lohnbuero = 60,

        LohnbueroCompact = 80,

        LohnbueroPro = 65

        #endregion
    }
}
