// ReSharper disable InconsistentNaming
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using Renlarex.OfficeLine.Data.Entities.Main.DataFactories;

    public partial class MainEntityFactories : EntityAdapterProvider
    {
        /// <summary>
        /// Each field below follows the same rule: it is private, typed as one factory from the
        /// DataFactories namespace, and named by prefixing an underscore to the type name with only
        /// its first character lowered. None has an initializer, so each holds its type's default
        /// value until something assigns it. To add a factory, declare its field the same way so
        /// the name can be derived from the type name without exceptions.
        /// </summary>
        private AdressenFactory _adressenFactory;

        private AdressenBelegartenEMailZuordnungFactory _adressenBelegartenEMailZuordnungFactory;

        private AdressenBelegartenKommunikationFactory _adressenBelegartenKommunikationFactory;

        private AdressenformateFactory _adressenformateFactory;

        private AdressenTelefonFactory _adressenTelefonFactory;

        private AdressenverweiseFactory _adressenverweiseFactory;

        private AfAMethodenFactory _afAMethodenFactory;

        private AfAMethodenSubFactory _afAMethodenSubFactory;

        private AkzHauptsatzFactory _akzHauptsatzFactory;

        private AkzNebensatzFactory _akzNebensatzFactory;

        private AnlagenFactory _anlagenFactory;

        private AnlagenAfADatenFactory _anlagenAfADatenFactory;

        private AnlagenKostenstellenFactory _anlagenKostenstellenFactory;

        private AnlagenPreisindexFactory _anlagenPreisindexFactory;

        private AnlagenTermineFactory _anlagenTermineFactory;

        private AnsprechpartnerFactory _ansprechpartnerFactory;

        private AnsprechpartnerZuordnungFactory _ansprechpartnerZuordnungFactory;

        private ArchivEKBelegeFactory _archivEKBelegeFactory;

        private ArchivEKPosFactory _archivEKPosFactory;

        private ArchivEKPosBedarfVerursacherFactory _archivEKPosBedarfVerursacherFactory;

        private ArchivEKPosChargenFactory _archivEKPosChargenFactory;

        private ArchivEKPosLagerFactory _archivEKPosLagerFactory;

        private ArchivEKPosSerienNrFactory _archivEKPosSerienNrFactory;

        private ArchivEKStaffelrabatteFactory _archivEKStaffelrabatteFactory;

        private ArchivEKSteuernFactory _archivEKSteuernFactory;

        private ArchivEKZKDFactory _archivEKZKDFactory;

        private ArchivEKZuschlaegeFactory _archivEKZuschlaegeFactory;

        private ArchivPicklistenFactory _archivPicklistenFactory;

        private ArchivPicklistenPosFactory _archivPicklistenPosFactory;

        private ArchivPicklistenPosChargenFactory _archivPicklistenPosChargenFactory;

        private ArchivPicklistenPosFLifoFactory _archivPicklistenPosFLifoFactory;

        private ArchivPicklistenPosSerienNrFactory _archivPicklistenPosSerienNrFactory;

        private ArchivPJBelegeFactory _archivPJBelegeFactory;

        private ArchivPJBelegeInfoFactory _archivPJBelegeInfoFactory;

        private ArchivPJPosFactory _archivPJPosFactory;

        private ArchivPJPosChargenFactory _archivPJPosChargenFactory;

        private ArchivPJPosLagerFactory _archivPJPosLagerFactory;

        private ArchivPJPosSerienNrFactory _archivPJPosSerienNrFactory;

        private ArchivPJRechnungenFactory _archivPJRechnungenFactory;

        private ArchivPJRechnungenSteuerFactory _archivPJRechnungenSteuerFactory;

        private ArchivPJSteuernFactory _archivPJSteuernFactory;

        private ArchivPJStuecklistenFactory _archivPJStuecklistenFactory;

        private ArchivPJZuschlaegeFactory _archivPJZuschlaegeFactory;

        private ArchivVKBelegeFactory _archivVKBelegeFactory;

        private ArchivVKPosFactory _archivVKPosFactory;

        private ArchivVKPosChargenFactory _archivVKPosChargenFactory;

        private ArchivVKPosLagerFactory _archivVKPosLagerFactory;

        private ArchivVKPosLieferinfoFactory _archivVKPosLieferinfoFactory;

        private ArchivVKPosSerienNrFactory _archivVKPosSerienNrFactory;

        private ArchivVKStaffelrabatteFactory _archivVKStaffelrabatteFactory;

        private ArchivVKSteuernFactory _archivVKSteuernFactory;

        private ArchivVKStuecklistenFactory _archivVKStuecklistenFactory;

        private ArchivVKZKDFactory _archivVKZKDFactory;

        private ArchivVKZuschlaegeFactory _archivVKZuschlaegeFactory;

        private ArtikelFactory _artikelFactory;

        private ArtikelbewertungKEKHistorieFactory _artikelbewertungKEKHistorieFactory;

        private ArtikelbewertungMEKHistorieFactory _artikelbewertungMEKHistorieFactory;

        private ArtikelBezeichnungFactory _artikelBezeichnungFactory;

        private ArtikelgruppenFactory _artikelgruppenFactory;

        private ArtikelKundenFactory _artikelKundenFactory;

        private ArtikelLagerbewegungenFactory _artikelLagerbewegungenFactory;

        private ArtikelLieferantFactory _artikelLieferantFactory;

        private ArtikelLieferantPreiseFactory _artikelLieferantPreiseFactory;

        private ArtikelLieferantRabatteFactory _artikelLieferantRabatteFactory;

        private ArtikelMEKAktualisierungFactory _artikelMEKAktualisierungFactory;

        private ArtikelPlanungFactory _artikelPlanungFactory;

        private ArtikelPlanungArchivFactory _artikelPlanungArchivFactory;

        private ArtikelPlanungDispoFactory _artikelPlanungDispoFactory;

        private ArtikelPlanungPositionenFactory _artikelPlanungPositionenFactory;

        private ArtikelStuecklisteFactory _artikelStuecklisteFactory;

        private ArtikelVariantenFactory _artikelVariantenFactory;

        private ArtikelVariantenLagerplatzFactory _artikelVariantenLagerplatzFactory;

        private ArtikelVariantenVerpackungenFactory _artikelVariantenVerpackungenFactory;

        private ArtikelZubehoerFactory _artikelZubehoerFactory;

        private ArtikelZubehoerStaffelFactory _artikelZubehoerStaffelFactory;

        private AuswertungskreiseJournaleFactory _auswertungskreiseJournaleFactory;

        private AuswertungspaketFactory _auswertungspaketFactory;

        private AuswertungspaketeFactory _auswertungspaketeFactory;

        private BankverbindungenAFactory _bankverbindungenAFactory;

        private BankverbindungenCHFactory _bankverbindungenCHFactory;

        private BankverbindungenDFactory _bankverbindungenDFactory;

        private BankverbindungenLFactory _bankverbindungenLFactory;

        private BankverbindungsimportFactory _bankverbindungsimportFactory;

        private BankverbindungsimportSpaltenFactory _bankverbindungsimportSpaltenFactory;

        private BatchesFactory _batchesFactory;

        private BedarfverursachertypenFactory _bedarfverursachertypenFactory;

        private BelegartenAdressenFactory _belegartenAdressenFactory;

        private BelegartenWorkflowFactory _belegartenWorkflowFactory;

        private BelegeExportFactory _belegeExportFactory;

        private BelegeImportFactory _belegeImportFactory;

        private BelegeImportDetailFactory _belegeImportDetailFactory;

        private BelegeImportFehlerFactory _belegeImportFehlerFactory;

        private BelegerfassungGridDataFactory _belegerfassungGridDataFactory;

        private BelegerfassungGridFieldFactory _belegerfassungGridFieldFactory;

        private BelegerfassungGridTitleFactory _belegerfassungGridTitleFactory;

        private BelegnachweiseFactory _belegnachweiseFactory;

        private BesteuerungsartenFactory _besteuerungsartenFactory;

        private BewertungssaetzeFactory _bewertungssaetzeFactory;

        private BilanzdefinitionFactory _bilanzdefinitionFactory;

        private BilanzEinstellungenFactory _bilanzEinstellungenFactory;

        private BilanzEinstellungenDetsFactory _bilanzEinstellungenDetsFactory;

        private BilanzEinstellungenDetsKstFactory _bilanzEinstellungenDetsKstFactory;

        private BilanzEinstellungenDetsMandFactory _bilanzEinstellungenDetsMandFactory;

        private BilanzEinstellungenDetsSpFactory _bilanzEinstellungenDetsSpFactory;

        private BuchungserfassungFactory _buchungserfassungFactory;

        private BuchungserfassungAFactory _buchungserfassungAFactory;

        private BuchungserfassungAbschlussFactory _buchungserfassungAbschlussFactory;

        private BuchungserfassungAkzFactory _buchungserfassungAkzFactory;

        private BuchungserfassungAkzAFactory _buchungserfassungAkzAFactory;

        private BuchungserfassungBGFactory _buchungserfassungBGFactory;

        private BuchungserfassungMusterFactory _buchungserfassungMusterFactory;

        private BuchungserfassungMusterSDivFactory _buchungserfassungMusterSDivFactory;

        private BuchungserfassungMusterTDivFactory _buchungserfassungMusterTDivFactory;

        private BuchungserfassungOpFactory _buchungserfassungOpFactory;

        private BuchungserfassungOpAFactory _buchungserfassungOpAFactory;

        private BuchungserfassungPeriodikFactory _buchungserfassungPeriodikFactory;

        private BuchungserfassungSDivFactory _buchungserfassungSDivFactory;

        private BuchungserfassungSDivAFactory _buchungserfassungSDivAFactory;

        private BuchungserfassungSDivBGFactory _buchungserfassungSDivBGFactory;

        private BuchungserfassungSitzungenFactory _buchungserfassungSitzungenFactory;

        private BuchungserfassungSitzungenAFactory _buchungserfassungSitzungenAFactory;

        private BuchungserfassungTDivFactory _buchungserfassungTDivFactory;

        private BuchungserfassungTDivAFactory _buchungserfassungTDivAFactory;

        private BuchungserfassungTDivBGFactory _buchungserfassungTDivBGFactory;

        private BuchungsimportFactory _buchungsimportFactory;

        private BuchungsimportSpaltenFactory _buchungsimportSpaltenFactory;

        private BuchungsjournalFactory _buchungsjournalFactory;

        private BuchungsmatrixFactory _buchungsmatrixFactory;

        private BuchungstransferPositionenFactory _buchungstransferPositionenFactory;

        private BuchungstransferStapelFactory _buchungstransferStapelFactory;

        private ChargenFactory _chargenFactory;

        private ChefInfoFactory _chefInfoFactory;

        private CheflisteVorlagenFactory _cheflisteVorlagenFactory;

        private CloudStorageFilesFactory _cloudStorageFilesFactory;

        private DatevkonfigurationFactory _datevkonfigurationFactory;

        private DatevsteuerschluesselFactory _datevsteuerschluesselFactory;

        private DatevSteuertransformationFactory _datevSteuertransformationFactory;

        private DispoArtikelFactory _dispoArtikelFactory;

        private DispoHistoryFactory _dispoHistoryFactory;

        private DispostapelFactory _dispostapelFactory;

        private DispostapelPositionenFactory _dispostapelPositionenFactory;

        private DispostapelPositionenVerursacherFactory _dispostapelPositionenVerursacherFactory;

        private DMSDocumentLinkFactory _dMSDocumentLinkFactory;

        private DMSTrefferlisteSpaltenFactory _dMSTrefferlisteSpaltenFactory;

        private DruckbelegeFactory _druckbelegeFactory;

        private DruckbelegeAFactory _druckbelegeAFactory;

        private DruckbelegeDFactory _druckbelegeDFactory;

        private DruckbelegeKennzeichenFactory _druckbelegeKennzeichenFactory;

        private DruckbelegeKorrespondenzFactory _druckbelegeKorrespondenzFactory;

        private DruckprozesseFactory _druckprozesseFactory;

        /// <summary>
        /// Druckprozesse2Factory is a separate type from DruckprozesseFactory above, so it gets its
        /// own field. The same holds for each other pair whose names differ only by a trailing 2,
        /// and for TempKreditlimit1Factory beside TempKreditlimitFactory.
        /// </summary>
        private Druckprozesse2Factory _druckprozesse2Factory;

        private DruckprozesseBelegartenFactory _druckprozesseBelegartenFactory;

        private DruckprozesseBelegarten2Factory _druckprozesseBelegarten2Factory;

        private DruckprozesseDruckbelegeFactory _druckprozesseDruckbelegeFactory;

        private DruckprozesseDruckbelege2Factory _druckprozesseDruckbelege2Factory;

        private DruckprozesseDruckbelegeBenutzer2Factory _druckprozesseDruckbelegeBenutzer2Factory;

        private DublettenAdressenFactory _dublettenAdressenFactory;

        private DublettenNichtPaareFactory _dublettenNichtPaareFactory;

        private DublettenPaareFactory _dublettenPaareFactory;

        private EdiExportStapelFactory _ediExportStapelFactory;

        private EdiExportStapelbelegeFactory _ediExportStapelbelegeFactory;

        private EdiExportStapelpositionenFactory _ediExportStapelpositionenFactory;

        private EdiImportStapelFactory _ediImportStapelFactory;

        private EdiImportStapelPositionenFactory _ediImportStapelPositionenFactory;

        private EdiImportVDASatz511Factory _ediImportVDASatz511Factory;

        private EdiImportVDASatz512Factory _ediImportVDASatz512Factory;

        private EdiImportVDASatz513Factory _ediImportVDASatz513Factory;

        private EdiImportVDASatz514Factory _ediImportVDASatz514Factory;

        private EdiImportVDASatz515Factory _ediImportVDASatz515Factory;

        private EdiImportVDASatz517Factory _ediImportVDASatz517Factory;

        private EdiImportVDASatz518Factory _ediImportVDASatz518Factory;

        private EdiImportVDASatz519Factory _ediImportVDASatz519Factory;

        private EdiImportVDASatz551Factory _ediImportVDASatz551Factory;

        private EdiImportVDASatz552Factory _ediImportVDASatz552Factory;

        private EdiImportVDASatz553Factory _ediImportVDASatz553Factory;

        private EdiImportVDASatz554Factory _ediImportVDASatz554Factory;

        private EdiImportVDASatz555Factory _ediImportVDASatz555Factory;

        private EdiImportVDASatz556Factory _ediImportVDASatz556Factory;

        private EdiImportVDASatz557Factory _ediImportVDASatz557Factory;

        private EdiImportVDASatz559Factory _ediImportVDASatz559Factory;

        private EdiNormenFactory _ediNormenFactory;

        private EdiNormSatzartenFactory _ediNormSatzartenFactory;

        private EdiNormSatzaufbauFactory _ediNormSatzaufbauFactory;

        private EdiNormSatzauswahlFactory _ediNormSatzauswahlFactory;

        private EdiNormTansFactory _ediNormTansFactory;

        private EdiRahmenvertragVDASatz515Factory _ediRahmenvertragVDASatz515Factory;

        private EdiRahmenvertragVDASatz517Factory _ediRahmenvertragVDASatz517Factory;

        private EdiRahmenvertragVDASatz518Factory _ediRahmenvertragVDASatz518Factory;

        private EdiVDAOLConvertFactory _ediVDAOLConvertFactory;

        private EdiVDASchluesselFactory _ediVDASchluesselFactory;

        private EdiVDASchluesselGueltigkeitFactory _ediVDASchluesselGueltigkeitFactory;

        private EKBelegartenFactory _eKBelegartenFactory;

        private EKBelegeFactory _eKBelegeFactory;

        private EKBelegePositionenFactory _eKBelegePositionenFactory;

        private EKBelegePositionenBedarfVerursacherFactory _eKBelegePositionenBedarfVerursacherFactory;

        private EKBelegePositionenChargenFactory _eKBelegePositionenChargenFactory;

        private EKBelegePositionenLagerFactory _eKBelegePositionenLagerFactory;

        private EKBelegePositionenReferenzFactory _eKBelegePositionenReferenzFactory;

        private EKBelegePositionenSerienNrFactory _eKBelegePositionenSerienNrFactory;

        private EKBelegeStaffelrabatteFactory _eKBelegeStaffelrabatteFactory;

        private EKBelegeSteuernFactory _eKBelegeSteuernFactory;

        private EKBelegeVorgaengeFactory _eKBelegeVorgaengeFactory;

        private EKBelegeZKDFactory _eKBelegeZKDFactory;

        private EKBelegeZuschlaegeFactory _eKBelegeZuschlaegeFactory;

        private EKVorgaengeFactory _eKVorgaengeFactory;

        private EKVorgaengePositionenFactory _eKVorgaengePositionenFactory;

        private ElsterFactory _elsterFactory;

        private EmailTexteFactory _emailTexteFactory;

        private ExcelExportImportDefinitionFactory _excelExportImportDefinitionFactory;

        private FestkontenFactory _festkontenFactory;

        private GruppenFactory _gruppenFactory;

        private GSImportformateFactory _gSImportformateFactory;

        private GSImportformateSpaltenFactory _gSImportformateSpaltenFactory;

        private GSKontoauszuegeFactory _gSKontoauszuegeFactory;

        private GSNummernvorlagenFactory _gSNummernvorlagenFactory;

        private GSRueckgabeDetailsFactory _gSRueckgabeDetailsFactory;

        private GSTemplatesFactory _gSTemplatesFactory;

        private GSTextmusterFactory _gSTextmusterFactory;

        private HausbankenFactory _hausbankenFactory;

        private HausbankenAFactory _hausbankenAFactory;

        private HausbankenCHFactory _hausbankenCHFactory;

        private HausbankenDFactory _hausbankenDFactory;

        private HausbankenLFactory _hausbankenLFactory;

        private IFAuftraegeFactory _iFAuftraegeFactory;

        private IFAuftraegeStuecklistenFactory _iFAuftraegeStuecklistenFactory;

        private ImportdefinitionenFactory _importdefinitionenFactory;

        private ImportdefinitionenDetailsFactory _importdefinitionenDetailsFactory;

        private ImportdefinitionenKopfFactory _importdefinitionenKopfFactory;

        private ImportdefinitionenPositionenFactory _importdefinitionenPositionenFactory;

        private InkassoartenFactory _inkassoartenFactory;

        private IntrastatGrundlagenFactory _intrastatGrundlagenFactory;

        private IntrastatMeldungFactory _intrastatMeldungFactory;

        private IntrastatMeldungPositionenFactory _intrastatMeldungPositionenFactory;

        private IVBelegeFactory _iVBelegeFactory;

        private IVBelegeHistorieFactory _iVBelegeHistorieFactory;

        private IVBelegePosChargenHistorieFactory _iVBelegePosChargenHistorieFactory;

        private IVBelegePositionenFactory _iVBelegePositionenFactory;

        private IVBelegePositionenChargenFactory _iVBelegePositionenChargenFactory;

        private IVBelegePositionenHistorieFactory _iVBelegePositionenHistorieFactory;

        private IVBelegePositionenSerienNrFactory _iVBelegePositionenSerienNrFactory;

        private IVBelegePosSerienNrHistorieFactory _iVBelegePosSerienNrHistorieFactory;

        private IVBelegePosZugangKnHistorieFactory _iVBelegePosZugangKnHistorieFactory;

        private IVBelegePosZugangskennungFactory _iVBelegePosZugangskennungFactory;

        private IVKorrekturenFactory _iVKorrekturenFactory;

        private IVZaehlergruppenFactory _iVZaehlergruppenFactory;

        private IVZaehlergruppenHistorieFactory _iVZaehlergruppenHistorieFactory;

        private KBBelegartenFactory _kBBelegartenFactory;

        private KBKassenFactory _kBKassenFactory;

        private KommissionierungFactory _kommissionierungFactory;

        private KonsolidierungFactory _konsolidierungFactory;

        private KonsolidierungMandantenFactory _konsolidierungMandantenFactory;

        private KonsolidierungMandantenUmsFactory _konsolidierungMandantenUmsFactory;

        private KontendruckFactory _kontendruckFactory;

        private KontenumsatzFactory _kontenumsatzFactory;

        private KontenumsatzMemoFactory _kontenumsatzMemoFactory;

        private KontokorrentFactory _kontokorrentFactory;

        private KostenjournalFactory _kostenjournalFactory;

        private KostenjournalBGFactory _kostenjournalBGFactory;

        private KostenstellenFactory _kostenstellenFactory;

        private KostenstellenKostenSonstigeFactory _kostenstellenKostenSonstigeFactory;

        private KostenstellenUmlageFactory _kostenstellenUmlageFactory;

        private KostenumsatzFactory _kostenumsatzFactory;

        private KostenumsatzAnBuFactory _kostenumsatzAnBuFactory;

        private KostenumsatzBGFactory _kostenumsatzBGFactory;

        private KostenumsatzMemoFactory _kostenumsatzMemoFactory;

        private KundenmanagerFactory _kundenmanagerFactory;

        private LagerbestandHistorieFactory _lagerbestandHistorieFactory;

        private LagerbewegungsartenFactory _lagerbewegungsartenFactory;

        private LagerorteFactory _lagerorteFactory;

        private LagerplaetzeFactory _lagerplaetzeFactory;

        private LagerplaetzePermanenteIVFactory _lagerplaetzePermanenteIVFactory;

        private LagerplatzbestaendeFactory _lagerplatzbestaendeFactory;

        private LagerplatzbestaendeChargenFactory _lagerplatzbestaendeChargenFactory;

        private LagerplatzbestaendeSerienNrFactory _lagerplatzbestaendeSerienNrFactory;

        private LagerplatzbuchungenFactory _lagerplatzbuchungenFactory;

        private LagerplatzbuchungenChargenFactory _lagerplatzbuchungenChargenFactory;

        private LagerplatzbuchungenJobsFactory _lagerplatzbuchungenJobsFactory;

        private LagerplatzbuchungenSerienNrFactory _lagerplatzbuchungenSerienNrFactory;

        private LagerplatzbuchungenZugKngFactory _lagerplatzbuchungenZugKngFactory;

        private LagerRegelnArtenFactory _lagerRegelnArtenFactory;

        private LagertechnikenArtenFactory _lagertechnikenArtenFactory;

        private LieferschwellenFactory _lieferschwellenFactory;

        private LiquiditaetsInfoFactory _liquiditaetsInfoFactory;

        private LiquiditaetsInfoOptionenFactory _liquiditaetsInfoOptionenFactory;

        private LiquiditaetsInfoPlanungFactory _liquiditaetsInfoPlanungFactory;

        private LiquiditaetsInfoPlanungKontenFactory _liquiditaetsInfoPlanungKontenFactory;

        private LogbuchFactory _logbuchFactory;

        private LogbuchDetailsFactory _logbuchDetailsFactory;

        private LogbuchVerweiseFactory _logbuchVerweiseFactory;

        private LohnartenFactory _lohnartenFactory;

        private MahntexteFactory _mahntexteFactory;

        private MandantenFactory _mandantenFactory;

        private MandantenBenutzerFactory _mandantenBenutzerFactory;

        private MandantenPeriodenFactory _mandantenPeriodenFactory;

        private MandantenPeriodenArchivFactory _mandantenPeriodenArchivFactory;

        private MandantenPeriodenPlanungFactory _mandantenPeriodenPlanungFactory;

        private MitarbeiterFactory _mitarbeiterFactory;

        private MustervertragFactory _mustervertragFactory;

        private MWMahnstapelFactory _mWMahnstapelFactory;

        private MWMahnungenFactory _mWMahnungenFactory;

        private MWPositionenFactory _mWPositionenFactory;

        private MWStapeltexteFactory _mWStapeltexteFactory;

        private NakaErfassungFactory _nakaErfassungFactory;

        private NummernkreiseFactory _nummernkreiseFactory;

        private NummernkreiseProtokollFactory _nummernkreiseProtokollFactory;

        private OpHauptsatzFactory _opHauptsatzFactory;

        private OpNebensatzFactory _opNebensatzFactory;

        private PackmittelFactory _packmittelFactory;

        private PicklistenFactory _picklistenFactory;

        private PicklistenPosFactory _picklistenPosFactory;

        private PicklistenPosChargenFactory _picklistenPosChargenFactory;

        private PicklistenPosFLifoFactory _picklistenPosFLifoFactory;

        private PicklistenPosSerienNrFactory _picklistenPosSerienNrFactory;

        private PJBelegeFactory _pJBelegeFactory;

        private PJBelegeInfoFactory _pJBelegeInfoFactory;

        private PJBelegePositionenFactory _pJBelegePositionenFactory;

        private PJBelegePositionenChargenFactory _pJBelegePositionenChargenFactory;

        private PJBelegePositionenLagerFactory _pJBelegePositionenLagerFactory;

        private PJBelegePositionenReferenzFactory _pJBelegePositionenReferenzFactory;

        private PJBelegePositionenSerienNrFactory _pJBelegePositionenSerienNrFactory;

        private PJBelegeSteuernFactory _pJBelegeSteuernFactory;

        private PJBelegeStuecklistenFactory _pJBelegeStuecklistenFactory;

        private PJBelegeZuschlaegeFactory _pJBelegeZuschlaegeFactory;

        private PJRechnungenFactory _pJRechnungenFactory;

        private PJRechnungenSteuerFactory _pJRechnungenSteuerFactory;

        private PKonfigAktionenFactory _pKonfigAktionenFactory;

        private PKonfigAktionsCodesFactory _pKonfigAktionsCodesFactory;

        private PlanungVerteilungFactory _planungVerteilungFactory;

        private PpsArbeitsgaengeFactory _ppsArbeitsgaengeFactory;

        private PpsArbeitsplaetzeFactory _ppsArbeitsplaetzeFactory;

        private PpsArtikelSplitFactory _ppsArtikelSplitFactory;

        private PpsBdeApFactory _ppsBdeApFactory;

        private PpsBdeImportServerFactory _ppsBdeImportServerFactory;

        private PpsBdeKommtGehtFactory _ppsBdeKommtGehtFactory;

        private PpsBdeMaFmFactory _ppsBdeMaFmFactory;

        private PpsBdeMaFmArtFactory _ppsBdeMaFmArtFactory;

        private PpsBdeMaFmArtLpFactory _ppsBdeMaFmArtLpFactory;

        private PpsBdeMaFmArtLpChargenFactory _ppsBdeMaFmArtLpChargenFactory;

        private PpsBdeMaFmArtLpSerienNrFactory _ppsBdeMaFmArtLpSerienNrFactory;

        private PpsBdeStempelFactory _ppsBdeStempelFactory;

        private PpsBdeStempelLpFactory _ppsBdeStempelLpFactory;

        private PpsBdeStempelLpChargenFactory _ppsBdeStempelLpChargenFactory;

        private PpsBdeStempelLpSerienNrFactory _ppsBdeStempelLpSerienNrFactory;

        private PpsBdeStempelSplitFactory _ppsBdeStempelSplitFactory;

        private PpsBdeTerminalFactory _ppsBdeTerminalFactory;

        private PpsBrowserFactory _ppsBrowserFactory;

        private PpsBrowserFieldsFactory _ppsBrowserFieldsFactory;

        private PpsChangeHeaderFactory _ppsChangeHeaderFactory;

        private PpsChangePosFactory _ppsChangePosFactory;

        private PpsDispostapelFactory _ppsDispostapelFactory;

        private PpsDispostapelPositionenFactory _ppsDispostapelPositionenFactory;

        private PpsEkRueckmeldungFactory _ppsEkRueckmeldungFactory;

        private PpsEkZuordnungFactory _ppsEkZuordnungFactory;

        private PpsFaBelegeFactory _ppsFaBelegeFactory;

        private PpsFaBelegeAGPositionenFactory _ppsFaBelegeAGPositionenFactory;

        private PpsFaBelegeBedarfVerursacherFactory _ppsFaBelegeBedarfVerursacherFactory;

        private PpsFaBelegeBedarfVerursacherProtokollFactory _ppsFaBelegeBedarfVerursacherProtokollFactory;

        private PpsFaBelegePositionenFactory _ppsFaBelegePositionenFactory;

        private PpsFaBelegePosProtokollFactory _ppsFaBelegePosProtokollFactory;

        private PpsFaBelegeProtokollFactory _ppsFaBelegeProtokollFactory;

        private PpsFfApMaRueckmeldungFactory _ppsFfApMaRueckmeldungFactory;

        private PpsFfBeistellFactory _ppsFfBeistellFactory;

        private PpsFfBeistellPosFactory _ppsFfBeistellPosFactory;

        private PpsFfBeistellPosChargenFactory _ppsFfBeistellPosChargenFactory;

        private PpsFfBeistellPosLagerFactory _ppsFfBeistellPosLagerFactory;

        private PpsFfBeistellPosSerienNrFactory _ppsFfBeistellPosSerienNrFactory;

        private PpsFfBestellmengenFactory _ppsFfBestellmengenFactory;

        private PpsFfMaRmChargenFactory _ppsFfMaRmChargenFactory;

        private PpsFfMaRmSerienNrFactory _ppsFfMaRmSerienNrFactory;

        private PpsFfMatBeigestelltFactory _ppsFfMatBeigestelltFactory;

        private PpsFfMaterialFactory _ppsFfMaterialFactory;

        private PpsFfMeldebestandFactory _ppsFfMeldebestandFactory;

        private PpsFfRetourenFactory _ppsFfRetourenFactory;

        private PpsFfRetourenLagerFactory _ppsFfRetourenLagerFactory;

        private PpsFfRetourenLgChargenFactory _ppsFfRetourenLgChargenFactory;

        private PpsFfRetourenLgSerienNrFactory _ppsFfRetourenLgSerienNrFactory;

        private PpsFfRetourenMatFactory _ppsFfRetourenMatFactory;

        private PpsFfRetourenMatChargenFactory _ppsFfRetourenMatChargenFactory;

        private PpsFfRetourenMatSerienNrFactory _ppsFfRetourenMatSerienNrFactory;

        private PpsFfRueckmeldungenFactory _ppsFfRueckmeldungenFactory;

        private PpsFfUpdateprotokollFactory _ppsFfUpdateprotokollFactory;

        private PpsFormelKopfFactory _ppsFormelKopfFactory;

        private PpsFormelPositionenFactory _ppsFormelPositionenFactory;

        private PpsGemeinkostensaetzeFactory _ppsGemeinkostensaetzeFactory;

        private PpsKalkAngebotKopfFactory _ppsKalkAngebotKopfFactory;

        private PpsKalkAngebotPosFactory _ppsKalkAngebotPosFactory;

        private PpsKalkBatchKopfFactory _ppsKalkBatchKopfFactory;

        private PpsKalkBatchPositionenFactory _ppsKalkBatchPositionenFactory;

        private PpsKalkObjektKopfFactory _ppsKalkObjektKopfFactory;

        private PpsKalkObjektPlatzhalterFactory _ppsKalkObjektPlatzhalterFactory;

        private PpsKalkObjektPosFactory _ppsKalkObjektPosFactory;

        private PpsKalkObjektPosDetailsFactory _ppsKalkObjektPosDetailsFactory;

        private PpsKalkObjektSchemaFactory _ppsKalkObjektSchemaFactory;

        private PpsKalkObjektSchemaPlatzFactory _ppsKalkObjektSchemaPlatzFactory;

        private PpsKalkSchemaCaptionsFactory _ppsKalkSchemaCaptionsFactory;

        private PpsKalkSchemaKopfFactory _ppsKalkSchemaKopfFactory;

        private PpsKalkSchemaPlatzhalterFactory _ppsKalkSchemaPlatzhalterFactory;

        private PpsKalkSchemaPosFactory _ppsKalkSchemaPosFactory;

        private PpsKalkulationenFactory _ppsKalkulationenFactory;

        private PpsKapGruppenFactory _ppsKapGruppenFactory;

        private PpsKapGruppenRessourcenFactory _ppsKapGruppenRessourcenFactory;

        private PpsKonverterFactory _ppsKonverterFactory;

        private PpsKonverterLogFactory _ppsKonverterLogFactory;

        private PpsKonverterZuordnungFactory _ppsKonverterZuordnungFactory;

        private PpsRessourcenAGPositionenFactory _ppsRessourcenAGPositionenFactory;

        private PpsRessourcenbelegungFactory _ppsRessourcenbelegungFactory;

        private PpsRessourcenkopfFactory _ppsRessourcenkopfFactory;

        private PpsRessourcenPositionenFactory _ppsRessourcenPositionenFactory;

        private PpsRueckmeldungenFactory _ppsRueckmeldungenFactory;

        private PpsRueckmeldungenChargenFactory _ppsRueckmeldungenChargenFactory;

        private PpsRueckmeldungenFibuFactory _ppsRueckmeldungenFibuFactory;

        private PpsRueckmeldungenFibuLogFactory _ppsRueckmeldungenFibuLogFactory;

        private PpsRueckmeldungenLagerFactory _ppsRueckmeldungenLagerFactory;

        private PpsRueckmeldungenSerienNrFactory _ppsRueckmeldungenSerienNrFactory;

        private PpsRueckmeldungenSplitFactory _ppsRueckmeldungenSplitFactory;

        private PpsSchichtkalenderFactory _ppsSchichtkalenderFactory;

        private PpsSchichtmodelleFactory _ppsSchichtmodelleFactory;

        private PpsSchichtmodelleIntervalleFactory _ppsSchichtmodelleIntervalleFactory;

        private PpsSchichtplanFactory _ppsSchichtplanFactory;

        private PpsSchichtplanSonderschichtFactory _ppsSchichtplanSonderschichtFactory;

        private PpsSeriennummernZuordnungFactory _ppsSeriennummernZuordnungFactory;

        private PpsStatArtikelFactory _ppsStatArtikelFactory;

        private PpsStillstandsbegruendungenFactory _ppsStillstandsbegruendungenFactory;

        private PpsStlImportArbeitsplanKopfFactory _ppsStlImportArbeitsplanKopfFactory;

        private PpsStlImportArbeitsplanPosFactory _ppsStlImportArbeitsplanPosFactory;

        private PpsStlImportClassCopyFactory _ppsStlImportClassCopyFactory;

        private PpsStlImportClassCopyKeyFactory _ppsStlImportClassCopyKeyFactory;

        private PpsStlImportClassCopyTableFactory _ppsStlImportClassCopyTableFactory;

        private PpsStlImportFaHistorieFactory _ppsStlImportFaHistorieFactory;

        private PpsStlImportKopfFactory _ppsStlImportKopfFactory;

        private PpsStlImportPosFactory _ppsStlImportPosFactory;

        private PpsSysStatusFactory _ppsSysStatusFactory;

        private PpsWerkzeugeFactory _ppsWerkzeugeFactory;

        private PreislistenFactory _preislistenFactory;

        private PreislistenArtikelFactory _preislistenArtikelFactory;

        private ProjekteFactory _projekteFactory;

        private ProjekteMaterialplanungFactory _projekteMaterialplanungFactory;

        private ProjekteMitarbeiterFactory _projekteMitarbeiterFactory;

        private ProjekteSchritteFactory _projekteSchritteFactory;

        private ProjekteSchritteMitarbeiterFactory _projekteSchritteMitarbeiterFactory;

        private ProjekteZeiterfassungFactory _projekteZeiterfassungFactory;

        private ProvisionsgruppenFactory _provisionsgruppenFactory;

        private ProvisionssaetzeFactory _provisionssaetzeFactory;

        private RabattlistenFactory _rabattlistenFactory;

        private RabattlistenArtikelFactory _rabattlistenArtikelFactory;

        private RabattmatrixFactory _rabattmatrixFactory;

        private RahmenvertragFactory _rahmenvertragFactory;

        private RahmenvertragPositionenFactory _rahmenvertragPositionenFactory;

        private RahmenvertragPosVorgaengeFactory _rahmenvertragPosVorgaengeFactory;

        private ReportsFactory _reportsFactory;

        private RessourcenFactory _ressourcenFactory;

        private SachkontenFactory _sachkontenFactory;

        private SachkontenartenFactory _sachkontenartenFactory;

        private SachkontenJournaleFactory _sachkontenJournaleFactory;

        private SammelmappenFactory _sammelmappenFactory;

        private SchwellenpreisListeFactory _schwellenpreisListeFactory;

        private SepaLsMandatFactory _sepaLsMandatFactory;

        private SepaLsMandatVersionFactory _sepaLsMandatVersionFactory;

        private SepaLsMandatVerwendungFactory _sepaLsMandatVerwendungFactory;

        private SepatexteFactory _sepatexteFactory;

        private SignaturProtokollFactory _signaturProtokollFactory;

        private SMLClassAuspraegungenFactory _sMLClassAuspraegungenFactory;

        private SMLKlassenFactory _sMLKlassenFactory;

        private SMLKlassenMerkmaleFactory _sMLKlassenMerkmaleFactory;

        private SMLKlassenZuordnungFactory _sMLKlassenZuordnungFactory;

        private SMLMerkmaleFactory _sMLMerkmaleFactory;

        private SMLMerkmaleAuspraegungenFactory _sMLMerkmaleAuspraegungenFactory;

        private StaffelrabattartenFactory _staffelrabattartenFactory;

        private StaffelrabattartenGruppenFactory _staffelrabattartenGruppenFactory;

        private StaffelrabattDetailsFactory _staffelrabattDetailsFactory;

        private StapeldruckInfoFactory _stapeldruckInfoFactory;

        private StatEKFactory _statEKFactory;

        private StatEKArtikelFactory _statEKArtikelFactory;

        private StatEKArtikelgruppenFactory _statEKArtikelgruppenFactory;

        private StatEKLieferantenFactory _statEKLieferantenFactory;

        private StatEKLieferantenGruppenFactory _statEKLieferantenGruppenFactory;

        private StatLagerwertFactory _statLagerwertFactory;

        private StatVKFactory _statVKFactory;

        private StatVKArtikelFactory _statVKArtikelFactory;

        private StatVKArtikelGruppenFactory _statVKArtikelGruppenFactory;

        private StatVKKundenFactory _statVKKundenFactory;

        private StatVKKundenGruppenFactory _statVKKundenGruppenFactory;

        private StatVKVertreterFactory _statVKVertreterFactory;

        private SteuerjournalFactory _steuerjournalFactory;

        private SteuerklassenFactory _steuerklassenFactory;

        private SteuermeldungFactory _steuermeldungFactory;

        private SteuertabelleFactory _steuertabelleFactory;

        private SuchbaumFactory _suchbaumFactory;

        private SyncInfoErrorFactory _syncInfoErrorFactory;

        private SyncInfoRecordFactory _syncInfoRecordFactory;

        private SyncInfoResourceFactory _syncInfoResourceFactory;

        private TanFactory _tanFactory;

        private TextbausteineFactory _textbausteineFactory;

        private TextbausteineBelegartenFactory _textbausteineBelegartenFactory;

        private TextbausteinePlatzhalterFactory _textbausteinePlatzhalterFactory;

        private TransferProtokollFactory _transferProtokollFactory;

        private TransferXMLFactory _transferXMLFactory;

        private TransferXMLMengeneinheitenFactory _transferXMLMengeneinheitenFactory;

        private TransferXMLSchemaFactory _transferXMLSchemaFactory;

        private TransferXMLStreamsFactory _transferXMLStreamsFactory;

        private UmlageGemeinkostenFactory _umlageGemeinkostenFactory;

        private UmlagePeriodenanteilFactory _umlagePeriodenanteilFactory;

        private UmlagePlanFactory _umlagePlanFactory;

        private UmlageProtokollFactory _umlageProtokollFactory;

        private UmlageProtokollDetailFactory _umlageProtokollDetailFactory;

        private UmlageSchluesselFactory _umlageSchluesselFactory;

        private UmlageSchrittFactory _umlageSchrittFactory;

        private UmlageZielkostenFactory _umlageZielkostenFactory;

        private VariantenFactory _variantenFactory;

        private VariantenAnzeigeTexteFactory _variantenAnzeigeTexteFactory;

        private VariantenAuspraegungenFactory _variantenAuspraegungenFactory;

        private VariantenAuspraegungenTexteFactory _variantenAuspraegungenTexteFactory;

        private VariantenTexteFactory _variantenTexteFactory;

        private VerpackungenFactory _verpackungenFactory;

        private VerpackungenInhaltsstoffeFactory _verpackungenInhaltsstoffeFactory;

        private VersandBelegeVKBelegeFactory _versandBelegeVKBelegeFactory;

        private VertreterFactory _vertreterFactory;

        private VKBelegartenFactory _vKBelegartenFactory;

        private VKBelegeFactory _vKBelegeFactory;

        private VKBelegePositionenFactory _vKBelegePositionenFactory;

        private VKBelegePositionenChargenFactory _vKBelegePositionenChargenFactory;

        private VKBelegePositionenLagerFactory _vKBelegePositionenLagerFactory;

        private VKBelegePositionenLieferinfoFactory _vKBelegePositionenLieferinfoFactory;

        private VKBelegePositionenReferenzFactory _vKBelegePositionenReferenzFactory;

        private VKBelegePositionenSerienNrFactory _vKBelegePositionenSerienNrFactory;

        private VKBelegeStaffelrabatteFactory _vKBelegeStaffelrabatteFactory;

        private VKBelegeSteuernFactory _vKBelegeSteuernFactory;

        private VKBelegeStuecklistenFactory _vKBelegeStuecklistenFactory;

        private VKBelegeVorgaengeFactory _vKBelegeVorgaengeFactory;

        private VKBelegeZKDFactory _vKBelegeZKDFactory;

        private VKBelegeZuschlaegeFactory _vKBelegeZuschlaegeFactory;

        private VKVorgaengeFactory _vKVorgaengeFactory;

        private VKVorgaengePositionenFactory _vKVorgaengePositionenFactory;

        private VStVerguetungAFactory _vStVerguetungAFactory;

        private VStVerguetungOpAFactory _vStVerguetungOpAFactory;

        private VWProtokollFactory _vWProtokollFactory;

        private VWProtokollDetailFactory _vWProtokollDetailFactory;

        private VWProtokollKopfFactory _vWProtokollKopfFactory;

        private VWProtokollPositionenFactory _vWProtokollPositionenFactory;

        private WaehrungenFactory _waehrungenFactory;

        private WaehrungenKurseFactory _waehrungenKurseFactory;

        private WdhVertragFactory _wdhVertragFactory;

        private WebshopArtikeltexteFactory _webshopArtikeltexteFactory;

        private WebshopGrundlagenFactory _webshopGrundlagenFactory;

        private WebshopKatalogArtikelFactory _webshopKatalogArtikelFactory;

        private WebshopKategorienFactory _webshopKategorienFactory;

        private WebshopLaenderFactory _webshopLaenderFactory;

        private WebshopMengeneinheitenFactory _webshopMengeneinheitenFactory;

        private WebshopPreislistenKundengruppenFactory _webshopPreislistenKundengruppenFactory;

        private WebshopPreislistenRabatteFactory _webshopPreislistenRabatteFactory;

        private WebshopProtokolleFactory _webshopProtokolleFactory;

        private WebshopProtokolleMeldungenFactory _webshopProtokolleMeldungenFactory;

        private WebshopSprachenFactory _webshopSprachenFactory;

        private WebshopZuordnungenFactory _webshopZuordnungenFactory;

        private WiedervorlagenFactory _wiedervorlagenFactory;

        private WiedervorlagenVertreterFactory _wiedervorlagenVertreterFactory;

        private WorkflowConditionsFactory _workflowConditionsFactory;

        private WorkflowRulesFactory _workflowRulesFactory;

        private ZahlungenFactory _zahlungenFactory;

        private ZahlungenOpFactory _zahlungenOpFactory;

        private ZahlungenStapelFactory _zahlungenStapelFactory;

        private ZahlungenVorschlaegeFactory _zahlungenVorschlaegeFactory;

        private ZahlungskonditionenFactory _zahlungskonditionenFactory;

        private ZessionareFactory _zessionareFactory;

        private ZubehoergruppenFactory _zubehoergruppenFactory;

        private ZusammenfassendeMeldungFactory _zusammenfassendeMeldungFactory;

        private ZuschlagsartenFactory _zuschlagsartenFactory;

        private ZuschlagsartenDetailsFactory _zuschlagsartenDetailsFactory;

        private ZuschlagsartenGruppenFactory _zuschlagsartenGruppenFactory;

        /// <summary>
        /// From here on, the fields with the Temp prefix form their own alphabetical run instead of
        /// being merged into the list above. A new Temp-prefixed factory belongs in this block,
        /// placed by name.
        /// </summary>
        private TempAbfArtGrpListeSortiertFactory _tempAbfArtGrpListeSortiertFactory;

        private TempAbfMainErfassungZuschlagFactory _tempAbfMainErfassungZuschlagFactory;

        private TempAkzNebensatzFactory _tempAkzNebensatzFactory;

        private TempAnlagenAfAFactory _tempAnlagenAfAFactory;

        private TempAnlagenAfAMinMaxFactory _tempAnlagenAfAMinMaxFactory;

        private TempAnlagenspiegelFactory _tempAnlagenspiegelFactory;

        private TempArtikelPlanungPeriodenFactory _tempArtikelPlanungPeriodenFactory;

        private TempArtikelPlanungPrintFactory _tempArtikelPlanungPrintFactory;

        private TempAzvProtokollFactory _tempAzvProtokollFactory;

        private TempBilanzFactory _tempBilanzFactory;

        private TempBilanzBereicheFactory _tempBilanzBereicheFactory;

        private TempBilanzDefinitionFactory _tempBilanzDefinitionFactory;

        private TempBilanzFehlerFactory _tempBilanzFehlerFactory;

        private TempBilanzKontenNachweisFactory _tempBilanzKontenNachweisFactory;

        private TempBilanzMehrfachzuordnungFactory _tempBilanzMehrfachzuordnungFactory;

        private TempBuchungserfassungAbschlussFactory _tempBuchungserfassungAbschlussFactory;

        private TempBuchungserfassungAkzFactory _tempBuchungserfassungAkzFactory;

        private TempBuchungserfassungOpFactory _tempBuchungserfassungOpFactory;

        private TempBuchungserfassungSDivFactory _tempBuchungserfassungSDivFactory;

        private TempBuchungserfassungTDivFactory _tempBuchungserfassungTDivFactory;

        private TempBuchungsnachweisFactory _tempBuchungsnachweisFactory;

        private TempCheflisteFactory _tempCheflisteFactory;

        private TempCheflisteLieferbareAuftraegeFactory _tempCheflisteLieferbareAuftraegeFactory;

        private TempDataContainerFactory _tempDataContainerFactory;

        private TempDatendiagnoseFactory _tempDatendiagnoseFactory;

        private TempDatevExportFactory _tempDatevExportFactory;

        private TempDatevExportBeschriftungenFactory _tempDatevExportBeschriftungenFactory;

        private TempDatevFehlerprotokollFactory _tempDatevFehlerprotokollFactory;

        private TempDatevImportProtokollFactory _tempDatevImportProtokollFactory;

        private TempDublettenAdressenFactory _tempDublettenAdressenFactory;

        private TempDublettenAdressenOnlineFactory _tempDublettenAdressenOnlineFactory;

        private TempGRPRessourcenbelegungFactory _tempGRPRessourcenbelegungFactory;

        private TempGSProtokollFactory _tempGSProtokollFactory;

        private TempIntrastatMeldungFactory _tempIntrastatMeldungFactory;

        private TempKonsolidierungFehlerFactory _tempKonsolidierungFehlerFactory;

        private TempKonsolidierungProtokollFactory _tempKonsolidierungProtokollFactory;

        private TempKostenumsatzFactory _tempKostenumsatzFactory;

        private TempKostenumsatzBGFactory _tempKostenumsatzBGFactory;

        private TempKreditlimitFactory _tempKreditlimitFactory;

        private TempKreditlimit1Factory _tempKreditlimit1Factory;

        private TempLagerbewertungFactory _tempLagerbewertungFactory;

        private TempLieferantenpreiseFactory _tempLieferantenpreiseFactory;

        private TempLiquiditaetsInfoFactory _tempLiquiditaetsInfoFactory;

        private TempLiquiditaetsInfoKontenFactory _tempLiquiditaetsInfoKontenFactory;

        private TempLiquiditaetsInfoPlanungKontenFactory _tempLiquiditaetsInfoPlanungKontenFactory;

        private TempLiquiditaetsInfoPlanungKontenCalcFactory _tempLiquiditaetsInfoPlanungKontenCalcFactory;

        private TempNakaErfassungFactory _tempNakaErfassungFactory;

        private TempPKonfigClassAuspraegungenFactory _tempPKonfigClassAuspraegungenFactory;

        private TempPpsBdeFaBelegeFactory _tempPpsBdeFaBelegeFactory;

        private TempPpsBedarfsabgleichFactory _tempPpsBedarfsabgleichFactory;

        private TempPpsEKBelegeMatBeigestelltFactory _tempPpsEKBelegeMatBeigestelltFactory;

        private TempPpsEkBelegePosFaMengenFactory _tempPpsEkBelegePosFaMengenFactory;

        private TempPpsFaBelegeAGPositionenFactory _tempPpsFaBelegeAGPositionenFactory;

        private TempPpsFaBelegeStrukturFactory _tempPpsFaBelegeStrukturFactory;

        private TempPpsFaFibuKopfFactory _tempPpsFaFibuKopfFactory;

        private TempPpsFaFibuPositionenFactory _tempPpsFaFibuPositionenFactory;

        private TempPpsFaKostenFactory _tempPpsFaKostenFactory;

        private TempPpsFaMachbarkeitslisteFactory _tempPpsFaMachbarkeitslisteFactory;

        private TempPpsFaSollIstVergleichFactory _tempPpsFaSollIstVergleichFactory;

        private TempPpsFfBeistellmaterialFactory _tempPpsFfBeistellmaterialFactory;

        private TempPpsHalbfertigeErzeugnisseFactory _tempPpsHalbfertigeErzeugnisseFactory;

        private TempPpsKalkPrintDetailsFactory _tempPpsKalkPrintDetailsFactory;

        private TempPpsKalkPrintExcelFactory _tempPpsKalkPrintExcelFactory;

        private TempPpsKalkPrintKopfFactory _tempPpsKalkPrintKopfFactory;

        private TempPpsKalkPrintMainFactory _tempPpsKalkPrintMainFactory;

        private TempPpsKalkPrintPosFactory _tempPpsKalkPrintPosFactory;

        private TempPpsKalkRessourcenlisteFactory _tempPpsKalkRessourcenlisteFactory;

        private TempPpsKalkVergleichPrintKopfFactory _tempPpsKalkVergleichPrintKopfFactory;

        private TempPpsKalkVergleichPrintPosFactory _tempPpsKalkVergleichPrintPosFactory;

        private TempPpsLeistungslohnFactory _tempPpsLeistungslohnFactory;

        private TempPpsMitarbeiterBuchungenFactory _tempPpsMitarbeiterBuchungenFactory;

        private TempPpsPrintFaAgPosFactory _tempPpsPrintFaAgPosFactory;

        private TempPpsPrintFaBelegeFactory _tempPpsPrintFaBelegeFactory;

        private TempPpsPrintFaKopfFactory _tempPpsPrintFaKopfFactory;

        private TempPpsPrintFaPosFactory _tempPpsPrintFaPosFactory;

        private TempPpsPrintFaVkVerursacherFactory _tempPpsPrintFaVkVerursacherFactory;

        private TempPpsPrintFfBelegKopfFactory _tempPpsPrintFfBelegKopfFactory;

        private TempPpsPrintFfFaPosFactory _tempPpsPrintFfFaPosFactory;

        private TempPpsPrintFfMainFactory _tempPpsPrintFfMainFactory;

        private TempPpsPrintFfMatChargenFactory _tempPpsPrintFfMatChargenFactory;

        private TempPpsPrintFfMatLagerFactory _tempPpsPrintFfMatLagerFactory;

        private TempPpsPrintFfMatPosFactory _tempPpsPrintFfMatPosFactory;

        private TempPpsPrintFfMatSerienNrFactory _tempPpsPrintFfMatSerienNrFactory;

        private TempPpsPrintFfTextPosFactory _tempPpsPrintFfTextPosFactory;

        private TempPpsPrintProjektKopfFactory _tempPpsPrintProjektKopfFactory;

        private TempPpsPrintProjektMainFactory _tempPpsPrintProjektMainFactory;

        private TempPpsPrintProjektPosFactory _tempPpsPrintProjektPosFactory;

        private TempPpsProjektRueckmeldungenFactory _tempPpsProjektRueckmeldungenFactory;

        private TempPpsRessourcenAGPositionenFactory _tempPpsRessourcenAGPositionenFactory;

        private TempPpsRessourcenkopfFactory _tempPpsRessourcenkopfFactory;

        private TempPpsRessourcenpositionenFactory _tempPpsRessourcenpositionenFactory;

        private TempPpsSaegelisteFactory _tempPpsSaegelisteFactory;

        private TempPpsStlImportFaAbgleichFactory _tempPpsStlImportFaAbgleichFactory;

        private TempPpsStlImportFaAbgleichPosFactory _tempPpsStlImportFaAbgleichPosFactory;

        private TempPreisRabattAenderungsListeFactory _tempPreisRabattAenderungsListeFactory;

        private TempPrintBelegKopfEKFactory _tempPrintBelegKopfEKFactory;

        private TempPrintBelegKopfVKFactory _tempPrintBelegKopfVKFactory;

        private TempPrintChargeFactory _tempPrintChargeFactory;

        private TempPrintFusstextFactory _tempPrintFusstextFactory;

        private TempPrintLieferadressenFactory _tempPrintLieferadressenFactory;

        private TempPrintLieferinfoFactory _tempPrintLieferinfoFactory;

        private TempPrintMainFactory _tempPrintMainFactory;

        private TempPrintPJRechnungenFactory _tempPrintPJRechnungenFactory;

        private TempPrintPJRechnungenSteuerFactory _tempPrintPJRechnungenSteuerFactory;

        private TempPrintPJRechnungenSteuerLeerFactory _tempPrintPJRechnungenSteuerLeerFactory;

        private TempPrintPJRechnungenSteuerMainFactory _tempPrintPJRechnungenSteuerMainFactory;

        private TempPrintPJRechnungenSteuerSummeFactory _tempPrintPJRechnungenSteuerSummeFactory;

        private TempPrintPositionAnzahlungFactory _tempPrintPositionAnzahlungFactory;

        private TempPrintPositionArtikelEKFactory _tempPrintPositionArtikelEKFactory;

        private TempPrintPositionArtikelPictureFactory _tempPrintPositionArtikelPictureFactory;

        private TempPrintPositionArtikelVKFactory _tempPrintPositionArtikelVKFactory;

        private TempPrintPositionGruppeFactory _tempPrintPositionGruppeFactory;

        private TempPrintPositionTextFactory _tempPrintPositionTextFactory;

        private TempPrintPositionZwischensummeFactory _tempPrintPositionZwischensummeFactory;

        private TempPrintProjektinfoFactory _tempPrintProjektinfoFactory;

        private TempPrintSeriennummernFactory _tempPrintSeriennummernFactory;

        private TempPrintStaffelrabattFactory _tempPrintStaffelrabattFactory;

        private TempPrintSteuerFactory _tempPrintSteuerFactory;

        private TempPrintSteuerLeerFactory _tempPrintSteuerLeerFactory;

        private TempPrintSteuerSummeFactory _tempPrintSteuerSummeFactory;

        private TempPrintStuecklisteFactory _tempPrintStuecklisteFactory;

        private TempPrintUeberweisungFactory _tempPrintUeberweisungFactory;

        private TempPrintUeberweisungSEPAFactory _tempPrintUeberweisungSEPAFactory;

        private TempPrintVESRFactory _tempPrintVESRFactory;

        private TempPrintZKDFactory _tempPrintZKDFactory;

        private TempPrintZuschlagFactory _tempPrintZuschlagFactory;

        private TempProtokollFactory _tempProtokollFactory;

        private TempRahmenvertragPosVorgaengeFactory _tempRahmenvertragPosVorgaengeFactory;

        private TempRAVPosReportFactory _tempRAVPosReportFactory;

        private TempRAVReportFactory _tempRAVReportFactory;

        private TempSaldenbestaetigungFactory _tempSaldenbestaetigungFactory;

        private TempSMLClassAuspraegungenFactory _tempSMLClassAuspraegungenFactory;

        private TempSteuerdifferenzFactory _tempSteuerdifferenzFactory;

        private TempSteuernachweisFactory _tempSteuernachweisFactory;

        private TempUICacheFactory _tempUICacheFactory;

        private TempVESRImportFactory _tempVESRImportFactory;

        private TempWaehrungenkurseFactory _tempWaehrungenkurseFactory;

        /// <summary>
        /// The factories with the USys prefix form a third alphabetical block after the Temp block.
        /// New entries of that family go here.
        /// </summary>
        private USysAppConfigFactory _uSysAppConfigFactory;

        private USysBICorrelationFactory _uSysBICorrelationFactory;

        private USysBICubeClassFieldFactory _uSysBICubeClassFieldFactory;

        private USysCatalogFactory _uSysCatalogFactory;

        private USysClassFieldsFactory _uSysClassFieldsFactory;

        private USysClassFieldsTabsFactory _uSysClassFieldsTabsFactory;

        private USysClassHistoryFactory _uSysClassHistoryFactory;

        private USysClassLayoutControlGroupsFactory _uSysClassLayoutControlGroupsFactory;

        private USysClassLayoutControlsFactory _uSysClassLayoutControlsFactory;

        private USysClassLayoutTabsFactory _uSysClassLayoutTabsFactory;

        private USysContextInfoFactory _uSysContextInfoFactory;

        private USysDialogConfigFactory _uSysDialogConfigFactory;

        private USysDialogConfigVariantItemsFactory _uSysDialogConfigVariantItemsFactory;

        private USysDialogConfigVariantsFactory _uSysDialogConfigVariantsFactory;

        private USysDMSArchiveConfigurationFactory _uSysDMSArchiveConfigurationFactory;

        private USysDMSDocumentFailureFactory _uSysDMSDocumentFailureFactory;

        private USysDMSDocumentTypeFactory _uSysDMSDocumentTypeFactory;

        private USysDMSDocumentTypeIndexesFactory _uSysDMSDocumentTypeIndexesFactory;

        /// <summary>
        /// This type is spelled Usys with a lowercase s, unlike its neighbours, and the field
        /// follows the same first-character rule, giving _usysDMSDocumentTypeMappingFactory. Any
        /// lookup or rename that matches on the USys spelling will not find this entry.
        /// </summary>
        private UsysDMSDocumentTypeMappingFactory _usysDMSDocumentTypeMappingFactory;

        private USysDMSUserFactory _uSysDMSUserFactory;

        private USysDoubletsFieldsFactory _uSysDoubletsFieldsFactory;

        private USysDoubletsNegativeListFactory _uSysDoubletsNegativeListFactory;

        private USysDoubletsNumbersFactory _uSysDoubletsNumbersFactory;

        private USysDoubletsRulesFactory _uSysDoubletsRulesFactory;

        private USysDoubletsRulesFuzzyFactory _uSysDoubletsRulesFuzzyFactory;

        private USysFunctionHistoryFactory _uSysFunctionHistoryFactory;

        private USysPreferencesFactory _uSysPreferencesFactory;

        private USysPrintersFactory _uSysPrintersFactory;

        private USysRecentListsFactory _uSysRecentListsFactory;

        private USysReportDefinitionsFactory _uSysReportDefinitionsFactory;

        private USysSearchFactory _uSysSearchFactory;

        private USysSecurityClientsFactory _uSysSecurityClientsFactory;

        private USysSecurityFormGroupNamesFactory _uSysSecurityFormGroupNamesFactory;

        private USysSecurityFormGroupsFactory _uSysSecurityFormGroupsFactory;

        private USysSecurityFormOptionsFactory _uSysSecurityFormOptionsFactory;

        private USysSecurityFormRestrictionsFactory _uSysSecurityFormRestrictionsFactory;

        private USysSecurityOptionsFactory _uSysSecurityOptionsFactory;

        private USysSecurityParameterFactory _uSysSecurityParameterFactory;

        private USysSecurityPermissionsFactory _uSysSecurityPermissionsFactory;

        private USysSecurityRightsFactory _uSysSecurityRightsFactory;

        private USysSecurityRulesFactory _uSysSecurityRulesFactory;

        private USysSecurityUserFactory _uSysSecurityUserFactory;

        private USysSecurityUserHistoryFactory _uSysSecurityUserHistoryFactory;

        private USysSetupFactory _uSysSetupFactory;

        private USysSqlFactory _uSysSqlFactory;

        private USysUserdefinedGroupsFactory _uSysUserdefinedGroupsFactory;

        private USysUserIDFactory _uSysUserIDFactory;
    }
}
