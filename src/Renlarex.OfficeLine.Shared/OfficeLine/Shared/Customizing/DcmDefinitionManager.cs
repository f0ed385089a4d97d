/*
 * Maintains named lists of customization definitions, stored as XML in a file under the configured
 * path root and extendable in code through a static callback. The constructor prepares an empty
 * cache and document. Unless the callback is unset or a marker file exists, it also lets the
 * callback fill a container mapper. LoadFile reads the XML; in lazy mode, lists are parsed only
 * when the string indexer first asks for them, and the indexer then caches each list and merges
 * the mapper's definitions into it. SaveFile writes cached lists back and drops the document, so
 * LoadFile must run again before further uncached lookups.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Xml;
using Renlarex.OfficeLine.Shared.Properties;

// ReSharper disable CheckNamespace

namespace Renlarex.OfficeLine.Shared.Customizing
{
    /// <summary>
    /// Responsibility: Durchführen der Dynamischen Customization
    /// </summary>
    public class DcmDefinitionManager
    {
        /// <summary>
        /// Name of the root element given to a newly created document. The XPath in
        /// GetDcmDefinitionListXmlElement spells out the same name, so both must change together.
        /// </summary>
        public const string DcmDefinitionListsXmlTag = "DcmDefinitionLists";
        /// <summary>
        /// Appended to the path root to build the definition file path; for example, a root of
        /// D:\Data gives D:\Data\Shared\OL.dcm.
        /// </summary>
        private const string RegistrySubFolder = @"\Shared\OL.dcm";
        /// <summary>
        /// Only the existence of this file matters. If it is present when a manager is constructed,
        /// no container mapper is created, so code-registered definitions are not merged, while the
        /// XML file is still loaded.
        /// </summary>
        private const string DisabledDcmFile = @"\Shared\Disabled.dcm";

        /// <summary>
        /// GetDefinitionListname turns a member into its list name via ToString, so the member
        /// name, not its number, is the key used in the XML file, and renaming a member detaches it
        /// from existing entries. Leading zeros such as 0010 are plain decimal literals in C#, so
        /// 0010 equals 10. The numbers are not contiguous: 40, 88, 237 to 239, 265 to 359 and 368
        /// to 369 have no member.
        /// </summary>
        public enum DcmListId
        {
            /// <summary>
            /// The zero value resolves to a list named "Undefined" like any other member.
            /// </summary>
            Undefined = 0000,
            BuchungLoad = 0001,
            BuchungBeforeSave = 0002,
            BuchungAfterSave = 0003,
            BuchungClear = 0004,
            BuchungConfirm = 0005,
            EKBelegAfterFibuUebergabe = 0006,
            EKBelegCreate = 0007,
            EKBelegInitialize = 0008,
            EKBelegLoad = 0009,
            EKBelegLoadArchive = 0010,
            EKBelegTransform = 0011,
            EKBelegClear = 0012,
            EKBelegDelete = 0013,
            EKBelegValidate = 0014,
            EKBelegBeforeSave = 0015,
            EKBelegSave = 0016,
            EKBelegRecalculate = 0017,
            EKBelegInitAutoTexte = 0018,
            EKBelegSetAdresse = 0019,
            EKBelegSetKonto = 0020,
            EKBelegSetInteressentenvorlage = 0021,
            EKBelegSetZkd = 0022,
            EKBelegSaveProjekt = 0023,
            EKBelegRecalculateProjekt = 0024,
            EKBelegCalculateRoherloes = 0025,
            EKBelegCalculateProvision = 0026,
            EKBelegLagerplatzzuordnung = 0027,
            EKBelegPositionSetArtikel = 0028,
            EKBelegClone = 0029,
            EKBelegCopyValues = 0030,
            EKBelegPositionCreate = 0031,
            EKBelegPositionChangeArtikelnummer = 0032,
            EKBelegPositionInitialize = 0033,
            EKBelegPositionLoad = 0034,
            EKBelegPositionClear = 0035,
            EKBelegPositionRecalculate = 0036,
            EKBelegPositionCalculateRoherloes = 0037,
            EKBelegPositionCalculateProvision = 0038,
            EKBelegPositionLagerplatzzuordnung = 0039,
            EKBelegPositionSave = 0041,
            EKBelegPositionDelete = 0042,
            EKBelegPositionClone = 0043,
            EKBelegPositionCopyValues = 0044,
            PrintEKBelegKopf = 0045,
            PrintEKArtikelpos = 0046,
            PrintEKFusstext = 0047,
            PrintVKBelegKopf = 0048,
            PrintVKArtikelpos = 0049,
            PrintVKFusstext = 0050,
            TransaktionPost = 0051,
            TransaktionDelete = 0052,
            TransaktionReverse = 0053,
            VKBelegAfterFibuUebergabe = 0054,
            VKBelegCreate = 0055,
            VKBelegInitialize = 0056,
            VKBelegLoad = 0057,
            VKBelegLoadArchive = 0058,
            VKBelegTransform = 0059,
            VKBelegClear = 0060,
            VKBelegDelete = 0061,
            VKBelegValidate = 0062,
            VKBelegBeforeSave = 0063,
            VKBelegSave = 0064,
            VKBelegRecalculate = 0065,
            VKBelegInitAutoTexte = 0066,
            VKBelegSetAdresse = 0067,
            VKBelegSetKonto = 0068,
            VKBelegSetInteressentenvorlage = 0069,
            VKBelegSetZkd = 0070,
            VKBelegSaveProjekt = 0071,
            VKBelegRecalculateProjekt = 0072,
            VKBelegCalculateRoherloes = 0073,
            VKBelegCalculateProvision = 0074,
            VKBelegLagerplatzzuordnung = 0075,
            VKBelegPositionSetArtikel = 0076,
            VKBelegClone = 0077,
            VKBelegCopyValues = 0078,
            VKBelegPositionCreate = 0079,
            VKBelegPositionChangeArtikelnummer = 0080,
            VKBelegPositionInitialize = 0081,
            VKBelegPositionLoad = 0082,
            VKBelegPositionClear = 0083,
            VKBelegPositionRecalculate = 0084,
            VKBelegPositionCalculateRoherloes = 0085,
            VKBelegPositionCalculateProvision = 0086,
            VKBelegPositionLagerplatzzuordnung = 0087,
            VKBelegPositionSave = 0089,
            VKBelegPositionDelete = 0090,
            VKBelegPositionClone = 0091,
            VKBelegPositionCopyValues = 0092,
            VKStuecklisteCopyValues = 0093,
            VKStuecklisteLagerplatzzuordnung = 0094,
            PrintEKTextPos = 0095,
            PrintVKTextPos = 0096,
            TransaktionUpdate = 0097,
            FFEKBelegAfterSave = 0098,
            RueckmeldungAfterSave = 0099,
            RueckmeldungAfterSaveBatch = 100,
            RueckmeldungBeforeDelete = 101,
            RueckmeldungBeforeSave = 102,
            RueckmeldungBeforeSaveBatch = 103,
            VorgaengeUpdate = 104,
            VKBelegPositionLoadForTransform = 105,
            EKBelegPositionLoadForTransform = 106,
            EKBelegBeforeFibuUebergabe = 107,
            VKBelegBeforeFibuUebergabe = 108,
            LagerplatzBuchungSave = 109,
            FertigungsauftragBeforeSave = 110,
            FertigungsauftragAfterSave = 111,
            FertigungsauftragBeforeDelete = 112,
            FertigungsauftragBeforeTerminieren = 113,
            FertigungsauftragAfterTerminieren = 114,
            FertigungsauftragBeforeEinlasten = 115,
            FertigungsauftragAfterEinlasten = 116,
            FertigungsauftragBeforeCreate = 117,
            EKBelegSaveArchiv = 118,
            VKBelegSaveArchiv = 119,
            EKBelegPositionGetStuecklisteArtikel = 120,
            VKBelegPositionGetStuecklisteArtikel = 121,
            EKBelegPositionRefreshGewicht = 122,
            VKBelegPositionRefreshGewicht = 123,
            EKBelegPositionRefreshArtikelpreis = 124,
            VKBelegPositionRefreshArtikelpreis = 125,
            EKBelegPositionCalculateStuecklistenelement = 126,
            VKBelegPositionCalculateStuecklistenelement = 127,
            PrintVKPrepareBeleg = 128,
            PrintEKPrepareBeleg = 129,
            PrintVKPrepareBelegPositionCollection = 130,
            PrintVKAddBelegPosition = 131,
            PrintEKAddBelegPosition = 132,
            PrintVKInitTables = 133,
            PrintEKInitTables = 134,
            FfEkBelegBeforeSave = 135,
            RueckmeldungAfterDelete = 136,
            RueckmeldungAfterDeleteBatch = 137,
            GetEinzelpreisVK = 138,
            GetEinzelpreisEK = 139,
            InventurBeforeUebernahme = 140,
            InventurAfterUebernahme = 141,
            FertigungsauftragLoad = 142,
            FertigungsauftragBeforeEnd = 143,
            FertigungsauftragAfterEnd = 144,
            MahnstapelAfterCreate = 145,
            RueckmeldungBeforeSaveOnInit = 146,
            BankverbindungBeforeSave = 147,
            EKBelegFibuUebergabeBeforeRechnungsobjekt = 148,
            VKBelegFibuUebergabeBeforeRechnungsobjekt = 149,
            GetSepaMandatNummer = 150,
            PrintVKUpdateTables = 151,
            PrintEKUpdateTables = 152,
            EKBelegReadObligatorischeZuschlaegeAfterRead = 153,
            VKBelegReadObligatorischeZuschlaegeAfterRead = 154,
            FertigungsauftragBeforeReaktivieren = 155,
            FertigungsauftragAfterReaktivieren = 156,
            ReportAfterRender = 157,
            ReportBeforeRender = 158,
            ReportBeforePrintRequest = 159,
            DataRecordDelete = 160,
            WebshopArtikelLager = 161,
            EKBelegProxyKreditlimit = 162,
            VKBelegProxyKreditlimit = 163,
            EKBelegProxyBeforeLoad = 164,
            VKBelegProxyBeforeLoad = 165,
            EKBelegProxyAfterLoad = 166,
            VKBelegProxyAfterLoad = 167,
            EKBelegProxyAfterSetKonto = 168,
            VKBelegProxyAfterSetKonto = 169,
            EKBelegProxyBeforeDelete = 170,
            VKBelegProxyBeforeDelete = 171,
            EKBelegProxyAfterDelete = 172,
            VKBelegProxyAfterDelete = 173,
            EKBelegProxyValidateDelete = 174,
            VKBelegProxyValidateDelete = 175,
            EKBelegPositionProxyValidate = 176,
            VKBelegPositionProxyValidate =177,
            EKBelegPositionProxyAddArtikelposition = 178,
            VKBelegPositionProxyAddArtikelposition = 179,
            EKBelegPositionProxyChangeArtikelposition = 180,
            VKBelegPositionProxyChangeArtikelposition = 181,
            EKBelegProxySaveVorAktion = 182,
            VKBelegProxySaveVorAktion = 183,
            EKBelegProxyCheckReweUebergabe = 184,
            VKBelegProxyCheckReweUebergabe = 185,
            EKBelegProxyServiceCall = 186,
            VKBelegProxyServiceCall = 187,
            EKBelegProxyBeforeReweUebergabe = 188,
            VKBelegProxyBeforeReweUebergabe = 189,
            EKBelegProxyAfterReweUebergabe = 190,
            VKBelegProxyAfterReweUebergabe = 191,
            EKBelegProxyBeforeDeleteReweBeleg = 192,
            VKBelegProxyBeforeDeleteReweBeleg = 193,
            EKBelegProxyAfterDeleteReweBeleg = 194,
            VKBelegProxyAfterDeleteReweBeleg = 195,
            EKBelegProxyAfterUpdateBelegdatum = 196,
            VKBelegProxyAfterUpdateBelegdatum = 197,
            EKBelegPositionProxyBeforeStatusRefresh = 198,
            VKBelegPositionProxyBeforeStatusRefresh = 199,
            EKBelegProxyAktualisiereBelegSprache = 200,
            VKBelegProxyAktualisiereBelegSprache = 201,
            EKBelegProxyBeforeSave = 202,
            VKBelegProxyBeforeSave = 203,
            EKBelegProxyAfterSave = 204,
            VKBelegProxyAfterSave = 205,
            EKBelegProxyAfterTransform = 206,
            VKBelegProxyAfterTransform = 207,
            EKBelegProxyBeforeChangeLieferanschrift = 208,
            VKBelegProxyBeforeChangeLieferanschrift = 209,
            EKBelegProxyAfterChangeLieferanschrift = 210,
            VKBelegProxyAfterChangeLieferanschrift = 211,
            EKBelegProxyBelegPositionEnable = 212,
            VKBelegProxyBelegPositionEnable = 213,
            EKBelegProxyBelegEnable = 214,
            VKBelegProxyBelegEnable = 215,
            EKBelegProxyMenu = 216,
            VKBelegProxyMenu = 217,
            EKBelegPositionProxyMenu = 218,
            VKBelegPositionProxyMenu = 219,
            EKBelegProxyAfterTransformVorgang = 220,
            VKBelegProxyAfterTransformVorgang = 221,
            EKBelegProxyCreateTemplate = 222,
            VKBelegProxyCreateTemplate = 223,
            EKBelegProxyContainerToBeleg = 224,
            VKBelegProxyContainerToBeleg = 225,
            EKBelegProxyBelegToContainer = 226,
            VKBelegProxyBelegToContainer = 227,
            EKBelegProxyBelegValidateSave = 228,
            VKBelegProxyBelegValidateSave = 229,
            EKBelegProxyBelegChangeWkz = 230,
            VKBelegProxyBelegChangeWkz = 231,
            EKBelegPositionProxyDeletePosition = 232,
            VKBelegPositionProxyDeletePosition = 233,
            VKBelegProxyValidateSetProjekt = 234,
            VKBelegProxyBeforeSetProjekt = 235,
            VKBelegProxyAfterSetProjekt = 236,

            // 237 nicht vergeben
            // 238 nicht vergeben
            // 239 nicht vergeben
            VKBelegProxyLoadNewBeleg = 240,
            EKBelegProxyLoadNewBeleg = 241,
            DataRecordDeleteErrorReferenzielleIntegritaet = 242,
            DataRecordBeforeCopy = 243,
            DataRecordAfterCopy = 244,
            EKBelegPositionProxyPaste = 245,
            VKBelegPositionProxyPaste = 246,
            EKBelegPositionProxyContainerPositionToBelegPosition = 247,
            VKBelegPositionProxyContainerPositionToBelegPosition = 248,
            EKBelegPositionProxyBelegPositionToContainerPosition = 249,
            VKBelegPositionProxyBelegPositionToContainerPosition = 250,
            DatevExportKontentransformationToDatevKonto = 251,
            DatevExportAfterConvertToDatevBuchungen = 252,
            DatevExportBeforeWriteFile = 253,
            DatevImportCustomReadBuchungsstapel = 254,
            DatevImportAfterReadBuchungsstapel = 255,
            DatevImportKontentransformationToSageKonto = 256,
            DatevImportKontentransformationToSageKstKtr = 257,
            DatevImportBeforeCreateBuchungssatz = 258,
            DatevImportAfterCreateBuchungssatz = 259,
            PrintPrepareBelegZUGFeRDEmbeddedXml = 260,
            DatevExportAfterConvertToDTVFBuchungssatz = 261,
            DatevExportGetSelectQryForExportingBuchungen = 262,
            DatevExportAfterWriteFile = 263,
            DatevGrundlagenAfterLoad = 264,

            /// <summary>
            /// Numbering resumes here at 360, after the gap that follows 264.
            /// </summary>
            DatenklassenSchluesselVorgabe = 360,
            BelegProxyAfterServiceCall = 361,
            EKBelegAfterSammelbeleg = 362,
            VKBelegAfterSammelbeleg = 363,
            BestellDispoStapelBeforeExecute = 364,
            BestellDispoStapelAfterExecute = 365,
            BestellDispoStapelAfterCreateInternerFA = 366,
            LagerplatzBuchungBeforeSave = 367,
            // 368 nicht vergeben
            // 369 nicht vergeben
            BuchungProxyCreateTemplate = 370,
            BuchungProxyAfterLoad = 371,
            BuchungProxyBeforeSave = 372,
            BuchungProxyAfterSave = 373,
            BuchungProxyContainerToBuchung = 374,
            BuchungProxyBuchungToContainer = 375,
            BuchungProxyServiceCall = 376,
            BuchungProxyAfterServiceCall = 377,
            BuchungProxyBuchungEnable = 378,
            BuchungProxyGetOPsOrderBy = 379,
            EKBelegPositionProxyChangeArtikelnummer = 380,
            VKBelegPositionProxyChangeArtikelnummer = 381,
            MetaDataExtendWhereClause = 382,

            ReportBeforeSaveToDms = 383,

            #region Fertigung

            FertigungsbelegHandlerDataServiceCall = 384,
            FertigungsbelegHandlerBeforeServiceCall = 385,
            FertigungsbelegHandlerAfterServiceCall = 386,

            FertigungsbelegProxyFaBelegEnable = 387,
            FertigungsbelegProxyFaBelegToContainer = 388,
            FertigungsbelegProxyFaBelegPositionEnable = 389,
            FertigungsbelegProxyContainerToBeleg = 390,

            FertigungsbelegHandlerBeforeCreate = 391,
            FertigungsbelegHandlerAfterCreate = 392,

            #endregion
        }

        /// <summary>
        /// Only the constructor reads this, so it must be assigned before a manager is constructed.
        /// DcmDispatcher builds its manager while creating its static Instance, so the callback has
        /// to be set before that instance exists.
        /// </summary>
        public static DcmManagementCallback DefinitionCallback { get; set; }

        /// <summary>
        /// The cache and an empty XML document are created first so the indexer works even before
        /// LoadFile. Each early return leaves _dcmContainerMapper null, which turns off every later
        /// merge of code-registered definitions.
        /// </summary>
        public DcmDefinitionManager()
        {
            _dcmDefinitionListsCollection = new DcmDefinitionListCollection();

            _dcmDefinitionsDocument = new XmlDocument();

            if (DefinitionCallback == null)
                return;

            if (File.Exists(GetDisabledFilename()))
                return;

            // The fresh mapper is handed to the callback's OnLoading; its Definitions, keyed by
            // list name, are what LoadFile and the indexer merge later.
            _dcmContainerMapper = new DcmContainerMapper();

            DefinitionCallback.OnLoading(_dcmContainerMapper);
        }

        /// <summary>
        /// The default load is lazy: only the XML document is read, and lists are parsed on first
        /// lookup.
        /// </summary>
        public void LoadFile()
        {
            LoadFile(true);
        }

        public void LoadFile(bool lazyLoading)
        {
            Logger.LogInformation( () => "DCM-Datei wird geladen" );

            // The cache is cleared first because the indexer returns cached lists without
            // consulting the XML, so lists parsed from a previous file would otherwise shadow the
            // newly loaded one.
            Reset();

            try
            {
                var filename = GetFilename();

                if (File.Exists(filename))
                {
                    // The document is null after SaveFile, so it is recreated before loading.
                    if (_dcmDefinitionsDocument == null)
                        _dcmDefinitionsDocument = new XmlDocument();

                    _dcmDefinitionsDocument.Load(filename);

                    // The root element is kept for the eager parse below and as the parent that
                    // SaveFile appends to.
                    _dcmDefinitionsListsXmlElement = _dcmDefinitionsDocument.DocumentElement;
                }
                else
                {
                    // Without a file, an empty document with a DcmDefinitionLists root is used
                    // instead, so lookups create empty lists rather than failing.
                    CreateDcmDefinitionsDocument();
                }

                // In lazy mode, neither XML lists nor mapper definitions are cached yet; the
                // indexer does both per list on first access.
                if (lazyLoading)
                    return;

                // In the eager parse, each child of the root is one list, and a Name child
                // supplies its name. For example, a child containing <Name>BuchungLoad</Name>
                // yields a list named BuchungLoad read from that whole child. Adding a name
                // already cached, compared ignoring case, makes KeyedCollection.Add throw, which
                // surfaces as DcmDefinitionsLoadException.
                if(_dcmDefinitionsListsXmlElement != null)
                    foreach (XmlElement childNodes in _dcmDefinitionsListsXmlElement)
                        foreach (XmlElement element in childNodes)
                        {
                            switch (element.Name)
                            {
                                // <Name>xy</Name>

                                case "Name":
                                    var dcmDefinitionList = new DcmDefinitionList(this, element.InnerText);
                                    dcmDefinitionList.ReadXml(childNodes);
                                    _dcmDefinitionListsCollection.Add(dcmDefinitionList);
                                    break;

                            }
                        }

                // Without a mapper, only the XML-defined lists are cached.
                if (_dcmContainerMapper == null)
                    return;

                // Each mapper key goes through the string indexer, which returns a cached list as
                // is or creates and caches one. For a list not cached before this loop, the
                // indexer has already merged the same mapper entries before they are inserted
                // again here.
                foreach (var definitionObject in _dcmContainerMapper.Definitions)
                {
                    var definitionList = this[definitionObject.Key];

                    foreach (var definition in definitionObject.Value)
                    {
                        // InsertNew receives only the name and priority. The remaining properties
                        // are copied only onto a definition it actually returns; a null result
                        // skips the copy.
                        var dcmDefinition = definitionList.InsertNew(definition.Name, definition.Priority);

                        if (dcmDefinition == null)
                            continue;

                        dcmDefinition.CheckVersion = definition.CheckVersion;
                        dcmDefinition.AssemblyIdentifier = definition.AssemblyIdentifier;
                        dcmDefinition.TypeName = definition.TypeName;
                        dcmDefinition.LibraryModel = definition.LibraryModel;
                        dcmDefinition.IsMetadataDefinition = definition.IsMetadataDefinition;
                    }
                }
            }
            catch (FileNotFoundException)
            {
                CreateDcmDefinitionsDocument();
            }
            catch (Exception exception)
            {
                throw new DcmDefinitionsLoadException(Properties.Resources.DcmDefinitionsLoadErrorInfo, exception);
            }
        }

        /// <summary>
        /// Builds a document holding an xml version declaration and an empty root element, and
        /// makes that root the parent for the lists SaveFile appends.
        /// </summary>
        private void CreateDcmDefinitionsDocument()
        {
            _dcmDefinitionsDocument = new XmlDocument();

            _dcmDefinitionsListsXmlElement = _dcmDefinitionsDocument.CreateElement(DcmDefinitionListsXmlTag);
            _dcmDefinitionsDocument.AppendChild(_dcmDefinitionsDocument.CreateProcessingInstruction("xml", "version=\"1.0\""));
            _dcmDefinitionsDocument.AppendChild(_dcmDefinitionsListsXmlElement);
        }

        /// <summary>
        /// Only lists currently in the cache are rewritten. Each one's existing element is handed
        /// to DeleteXml. If IsDefifinitionListForXML returns false, no new element is written for
        /// that list; otherwise a fresh DcmDefinitionList element is appended at the end of the
        /// root and filled by WirteXml. Lists never looked up in lazy mode keep their XML as
        /// loaded.
        /// </summary>
        public void SaveFile()
        {
            if (_dcmDefinitionsDocument != null)
            {
                foreach (var dcmDefinitionList in _dcmDefinitionListsCollection)
                {
                    var dcmDefinitionListsXmlElement = GetDcmDefinitionListXmlElement(dcmDefinitionList.Name);

                    if (dcmDefinitionListsXmlElement != null)
                        DcmDefinitionList.DeleteXml(dcmDefinitionListsXmlElement);

                    if (!dcmDefinitionList.IsDefifinitionListForXML())
                        continue;

                    dcmDefinitionListsXmlElement = _dcmDefinitionsDocument.CreateElement("DcmDefinitionList");

                    _dcmDefinitionsListsXmlElement.AppendChild(dcmDefinitionListsXmlElement);

                    dcmDefinitionList.WirteXml(dcmDefinitionListsXmlElement);
                }

                // Saves to the same path LoadFile reads, overwriting it.
                _dcmDefinitionsDocument.Save(GetFilename());
            }

            // The document is dropped after every call, even when there was none. The next indexer
            // lookup that misses the cache then needs LoadFile first, because
            // GetDcmDefinitionListXmlElement queries this document.
            _dcmDefinitionsDocument = null;
        }

        /// <summary>
        /// Only the cached lists are cleared; the loaded XML document stays. The next lookup
        /// therefore re-parses a list from it and merges the mapper definitions again.
        /// </summary>
        public void Reset()
        {
            _dcmDefinitionListsCollection.Clear();
        }

        // ReSharper disable once MemberCanBePrivate.Global
        public DcmDefinitionList this[DcmListId dcmDefinitionListId]
        {
            get
            {
                // Resolves through the member name; for example, DcmListId.BuchungLoad looks up
                // "BuchungLoad".
                return (this[GetDefinitionListname(dcmDefinitionListId)]);
            }
        }

        /// <summary>
        /// Never returns null: a name found neither in the cache nor in the XML still yields a new,
        /// cached empty list. Mapper definitions are merged only when a list enters the cache here,
        /// not on cache hits.
        /// </summary>
        public DcmDefinitionList this[string dcmDefinitionListName]
        {
            get
            {
                // The cache check ignores case, so "buchungload" finds a cached BuchungLoad.
                if (_dcmDefinitionListsCollection.Contains(dcmDefinitionListName))
                    return (_dcmDefinitionListsCollection[dcmDefinitionListName]);

                DcmDefinitionList dcmDefinitionList = null;

                // The XML search compares names ordinally and with case, so an uncached name must
                // match the file's spelling exactly to pick up its XML definitions.
                var dcmDefinitionListsXmlElement = GetDcmDefinitionListXmlElement(dcmDefinitionListName);

                if (dcmDefinitionListsXmlElement != null)
                {
                    dcmDefinitionList = new DcmDefinitionList(this, dcmDefinitionListName);
                    dcmDefinitionList.ReadXml(dcmDefinitionListsXmlElement);
                    _dcmDefinitionListsCollection.Add(dcmDefinitionList);
                }

                // Unknown names get an empty cached list, so code-registered definitions still
                // have a list to go into.
                if (dcmDefinitionList == null)
                    dcmDefinitionList = AddNew(dcmDefinitionListName);

                if (_dcmContainerMapper == null)
                    return (dcmDefinitionList);

                List<DcmDefinition> definitions;

                // Mapper keys are matched by the mapper dictionary's own comparer, not by the
                // cache's case-insensitive one.
                if (!_dcmContainerMapper.Definitions.TryGetValue(dcmDefinitionListName, out definitions))
                    return (dcmDefinitionList);

                foreach (var definition in definitions)
                {
                    var dcmDefinition = dcmDefinitionList.InsertNew(definition.Name, definition.Priority);

                    if (dcmDefinition == null)
                        continue;

                    dcmDefinition.CheckVersion = definition.CheckVersion;
                    dcmDefinition.AssemblyIdentifier = definition.AssemblyIdentifier;
                    dcmDefinition.TypeName = definition.TypeName;
                    dcmDefinition.LibraryModel = definition.LibraryModel;
                    // As in the eager path in LoadFile, this path also copies
                    // IsMetadataDefinition.
                    dcmDefinition.IsMetadataDefinition = definition.IsMetadataDefinition;
                }

                return (dcmDefinitionList);
            }
        }

        /// <summary>
        /// Keys lists by Name using OrdinalIgnoreCase, so names that differ only in case share one
        /// slot, and adding the second one throws.
        /// </summary>
        private class DcmDefinitionListCollection : KeyedCollection<string, DcmDefinitionList>
        {
            public DcmDefinitionListCollection() : base(StringComparer.OrdinalIgnoreCase) { }

            protected override string GetKeyForItem(DcmDefinitionList item)
            {
                return item.Name;
            }
        }

        #region Implementation

        /// <summary>
        /// Returns the member's name; a value without a member, such as (DcmListId)40, gives "40".
        /// </summary>
        public static string GetDefinitionListname(DcmListId dcmListId)
        {
            return dcmListId.ToString();
        }

        /// <summary>
        /// Enumerates only cached lists, so right after a lazy LoadFile it yields nothing until
        /// lists have been looked up.
        /// </summary>
        public IEnumerator<DcmDefinitionList> GetEnumerator()
        {
            return _dcmDefinitionListsCollection.GetEnumerator();
        }

        /// <summary>
        /// Adds the list to the cache, which throws if a list of that name, ignoring case, is
        /// already there. The indexer avoids this by checking Contains first.
        /// </summary>
        private DcmDefinitionList AddNew(string dcmDefinitionListName)
        {
            var dcmDefinitionList = new DcmDefinitionList(this, dcmDefinitionListName);
            _dcmDefinitionListsCollection.Add(dcmDefinitionList);
            return (dcmDefinitionList);
        }

        /// <summary>
        /// Plain concatenation with the configured path root, read on every call.
        /// </summary>
        private static string GetFilename()
        {
            return Renlarex.Settings.OfficeLine.ConfigurationService.CommonSettings.PathRoot + RegistrySubFolder;
        }

        private static string GetDisabledFilename()
        {
            return Renlarex.Settings.OfficeLine.ConfigurationService.CommonSettings.PathRoot + DisabledDcmFile;
        }

        /// <summary>
        /// Returns the first DcmDefinitionList element under any DcmDefinitionLists element whose
        /// Name child has exactly the given text, or null if none matches. It dereferences
        /// _dcmDefinitionsDocument without a check.
        /// </summary>
        private XmlElement GetDcmDefinitionListXmlElement(string dcmDefinitionListName)
        {
            var xpath = "descendant::DcmDefinitionLists/DcmDefinitionList";

            var candidates = _dcmDefinitionsDocument.SelectNodes(xpath);

            if (candidates == null)
                return (null);

            foreach (XmlNode candidate in candidates)
            {
                foreach (XmlNode nameNode in candidate.SelectNodes("Name"))
                {
                    if (nameNode.InnerText == dcmDefinitionListName)
                        return ((XmlElement)candidate);
                }
            }

            return (null);
        }
        #endregion
        /// <summary>
        /// Cache of parsed lists: the indexer fills it, while Reset and LoadFile clear it.
        /// </summary>
        private readonly DcmDefinitionListCollection _dcmDefinitionListsCollection;

        /// <summary>
        /// The loaded XML, which is null after SaveFile until LoadFile runs again.
        /// </summary>
        private XmlDocument _dcmDefinitionsDocument;
        /// <summary>
        /// The parent element for saved lists. The constructor leaves it unset; LoadFile or
        /// CreateDcmDefinitionsDocument assigns it.
        /// </summary>
        private XmlElement _dcmDefinitionsListsXmlElement;
        /// <summary>
        /// Set only in the constructor, and null when no callback was registered or the disabled
        /// file existed.
        /// </summary>
        private readonly DcmContainerMapper _dcmContainerMapper;
    }
}
