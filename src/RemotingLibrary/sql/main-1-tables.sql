-- Tables of the ERP's main database (OLDemoMain, data source OLDemo) that the opening of a Mandant and the
-- service's jobs (article clone, BOM import into resource lists, archive filing) read or write. Each table has
-- exactly the columns of its table description in part 017 (MainEntityTableInfo*.cs), named as the code names it:
-- AddColumn(name, ordinal, isReadOnly, maxLength, allowDBNull, isPrimaryKey, ..., isRowVersion, ..., type) gives
-- varchar(maxLength) (varchar(max) for long or unsized text), smallint, int, money (decimal, which the data layer
-- sends as currency), datetime, varbinary(maxLength), timestamp for the row version, IDENTITY for an auto-increment
-- column, NOT NULL where allowDBNull is false (DEFAULT 0 where 004's INSERTs leave such a flag or quantity out), and
-- the primary key columns.
-- The history tables of the BOM import are in history-tables.sql.

-- KHKMandanten: 017 MainEntityTableInfo.32.cs
CREATE TABLE [KHKMandanten] (
    [Eigenschaft] int NOT NULL,
    [Jahr] smallint NOT NULL,
    [Mandant] smallint NOT NULL,
    [PartnerId] varchar(10) NOT NULL,
    [Bezeichnung] varchar(40) NULL,
    [Wert] varchar(255) NULL,
    [Typ] smallint NULL,
    [Cache] smallint NOT NULL,
    [Attribs] int NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Eigenschaft], [Jahr], [Mandant], [PartnerId])
);
GO

-- USysSetup: 017 MainEntityTableInfo.78.cs
CREATE TABLE [USysSetup] (
    [Tree] varchar(64) NOT NULL,
    [Token] varchar(64) NOT NULL,
    [Property] varchar(128) NOT NULL,
    [Value] varchar(max) NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Tree], [Token], [Property])
);
GO

-- USysClassFields: 017 MainEntityTableInfo.77.cs
CREATE TABLE [USysClassFields] (
    [Class] varchar(20) NOT NULL,
    [Field] varchar(50) NOT NULL,
    [Description] varchar(50) NULL,
    [Type] smallint NULL,
    [Size] int NULL,
    [MultiLine] smallint NOT NULL,
    [Locked] smallint NOT NULL,
    [Readonly] smallint NOT NULL,
    [Nullable] smallint NOT NULL,
    [DefaultValue] varchar(255) NULL,
    [ComboBoxMode] smallint NULL,
    [ComboBoxSource] varchar(255) NULL,
    [ComboBoxLimitToList] smallint NOT NULL,
    [LayoutTab] smallint NULL,
    [LayoutLeft] smallint NULL,
    [LayoutTop] smallint NULL,
    [LayoutWidthLabel] smallint NULL,
    [LayoutWidthField] smallint NULL,
    [LayoutHeightField] smallint NULL,
    [WSIstAktiv] smallint NOT NULL,
    [WSIstSichtbar] smallint NOT NULL,
    [WSIstGeaendert] smallint NOT NULL,
    [WSGuidField] varchar(36) NULL,
    [WSGuidComboboxSource] varchar(max) NULL,
    [WSValuePath] varchar(255) NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Class], [Field])
);
GO

-- USysSecurityUser: 017 MainEntityTableInfo.78.cs
CREATE TABLE [USysSecurityUser] (
    [UserName] varchar(128) NOT NULL,
    [DisplayName] varchar(255) NULL,
    [Description] varchar(50) NULL,
    [EMail] varchar(255) NULL,
    [SagePassport] varchar(255) NULL,
    [SmtpUser] varchar(255) NULL,
    [SmtpAccess] varchar(255) NULL,
    [UsePasswordPolicy] smallint NOT NULL,
    [DBName] varchar(128) NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([UserName])
);
GO

-- USysSecurityUserHistory: 017 MainEntityTableInfo.78.cs
CREATE TABLE [USysSecurityUserHistory] (
    [UserName] varchar(128) NOT NULL,
    [DisplayName] varchar(255) NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([UserName])
);
GO

-- USysSecurityClients: 017 Renlarex.OfficeLine.Data.Entities.Main.7.cs
CREATE TABLE [USysSecurityClients] (
    [ClientNr] smallint NOT NULL,
    [UserType] smallint NOT NULL,
    [UserName] varchar(128) NOT NULL,
    [Rights] smallint NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([ClientNr], [UserType], [UserName])
);
GO

-- USysSecurityPermissions: 017 MainEntityTableInfo.78.cs
CREATE TABLE [USysSecurityPermissions] (
    [PermissionName] varchar(255) NOT NULL,
    [Description] varchar(100) NULL,
    [PermissionGroup] varchar(100) NULL,
    [Type] smallint NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([PermissionName])
);
GO

-- USysSecurityFormOptions: 017 Renlarex.OfficeLine.Data.Entities.Main.7.cs
CREATE TABLE [USysSecurityFormOptions] (
    [FormName] varchar(255) NOT NULL,
    [ControlKey] varchar(255) NOT NULL,
    [Description] varchar(255) NULL,
    [RightsMask] smallint NULL,
    [Ignore] smallint NOT NULL,
    [Checked] smallint NOT NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([FormName], [ControlKey])
);
GO

-- USysSecurityFormRestrictions: 017 MainEntityTableInfo.78.cs
CREATE TABLE [USysSecurityFormRestrictions] (
    [FormName] varchar(255) NOT NULL,
    [ControlKey] varchar(255) NOT NULL,
    [UserType] smallint NOT NULL,
    [UserName] varchar(128) NOT NULL,
    [UserRights] smallint NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([FormName], [ControlKey], [UserType], [UserName])
);
GO

-- USysContextInfo: 017 MainEntityTableInfo.77.cs
CREATE TABLE [USysContextInfo] (
    [ContextInfo] varbinary(128) NOT NULL,
    [ApplicationUsername] varchar(128) NOT NULL,
    [UpdatedAt] datetime NOT NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([ContextInfo])
);
GO

-- ELBELORTan: 017 MainEntityTableInfo.53.cs
CREATE TABLE [ELBELORTan] (
    [Tabelle] varchar(64) NOT NULL,
    [Mandant] smallint NOT NULL,
    [Tan] int NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Tabelle], [Mandant])
);
GO

-- KHKGruppen: 017 MainEntityTableInfo.Table.cs
CREATE TABLE [KHKGruppen] (
    [Typ] int NOT NULL,
    [Gruppe] varchar(10) NOT NULL,
    [GruppeInt] int NOT NULL,
    [Mandant] smallint NOT NULL,
    [Bezeichnung] varchar(50) NULL,
    [Tag] varchar(50) NULL,
    [Memo] varchar(max) NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Typ], [Gruppe], [GruppeInt], [Mandant])
);
GO

-- KHKKontokorrent: 017 MainEntityTableInfo.29.cs
CREATE TABLE [KHKKontokorrent] (
    [Kto] varchar(20) NOT NULL,
    [KtoArt] varchar(1) NULL,
    [Mandant] smallint NOT NULL,
    [KtoTyp] smallint NULL,
    [Matchcode] varchar(50) NOT NULL,
    [Adresse] int NULL,
    [StandardAdresse] int NULL,
    [WKz] varchar(3) NOT NULL,
    [Sammelkto] smallint NOT NULL,
    [Bebuchbarkeit] int NULL,
    [Besteuerung] smallint NOT NULL,
    [EULand] varchar(2) NULL,
    [EUUStID] varchar(15) NULL,
    [EUDreiecksgeschaeft] smallint NOT NULL,
    [Zahlungskond] varchar(10) NULL,
    [Inkassoart] varchar(10) NULL,
    [Nettobedingung] varchar(255) NULL,
    [Skontobedingung1] varchar(255) NULL,
    [Skontobedingung2] varchar(255) NULL,
    [Skontoprozent1] money NULL,
    [Skontoprozent2] money NULL,
    [Kreditlimit] money NULL,
    [Gruppe] varchar(10) NULL,
    [Vertreter] varchar(10) NULL,
    [Mahnwesen] smallint NULL,
    [Zahlungsverkehr] smallint NULL,
    [Zahlungsavis] smallint NOT NULL,
    [LetzteMahnung] datetime NULL,
    [Zahlungsmoral] varchar(10) NULL,
    [Liefermoral] varchar(10) NULL,
    [GegenKto] varchar(20) NULL,
    [Kostenstelle] varchar(20) NULL,
    [Kostentraeger] varchar(20) NULL,
    [Tour] varchar(10) NULL,
    [Rechnungsempfaenger] varchar(20) NULL,
    [Rechnungskreis] varchar(10) NULL,
    [LetzterUmsatz] datetime NULL,
    [Formularvariante] varchar(10) NULL,
    [IstGesperrt] smallint NOT NULL,
    [Auswertungskennzeichen] varchar(10) NULL,
    [Preisliste] int NULL,
    [Rabattliste] int NULL,
    [Erloescode] smallint NULL,
    [Provisionsfaehig] smallint NOT NULL,
    [Preiskennzeichen] smallint NOT NULL,
    [Rabattsatz] money NULL,
    [Referenznummer] varchar(80) NULL,
    [Versand] varchar(10) NULL,
    [Lieferbedingung] varchar(10) NULL,
    [Verkehrszweig] varchar(10) NULL,
    [Geschaeftsart] varchar(10) NULL,
    [Rabattgruppe] varchar(10) NULL,
    [ABCKlasse] varchar(1) NULL,
    [Teillieferungen] smallint NOT NULL,
    [DataNormLiefKuerzel] varchar(5) NULL,
    [Aktiv] smallint NOT NULL,
    [KundenSteuerNr] varchar(20) NULL,
    [ZessionarID] int NULL,
    [TransferSchemaID] int NULL,
    [AwvMeldungTeilnahme] smallint NOT NULL,
    [AwvMeldeformularOeffnen] smallint NOT NULL,
    [AwvBelegart] smallint NULL,
    [AwvKennzahl] varchar(3) NULL,
    [AwvKapitelnummer] smallint NULL,
    [AwvWarenbezeichnung] varchar(140) NULL,
    [AwvLand] varchar(2) NULL,
    [WSKdNr] varchar(255) NULL,
    [WSGuid] varchar(36) NULL,
    [WSIstNeukunde] smallint NOT NULL,
    [WSIstGeaendert] smallint NOT NULL,
    [WSName] varchar(50) NULL,
    [WSEmail] varchar(255) NULL,
    [EigeneUStId] varchar(15) NULL,
    [AngefragteUStId] varchar(15) NULL,
    [PruefName] varchar(50) NULL,
    [PruefStrasse] varchar(64) NULL,
    [PruefPlz] varchar(24) NULL,
    [PruefOrt] varchar(40) NULL,
    [AntwortDatum] datetime NULL,
    [AntwortCode] int NULL,
    [AntwortUStId] varchar(1) NULL,
    [AntwortName] varchar(1) NULL,
    [AntwortStrasse] varchar(1) NULL,
    [AntwortPlz] varchar(1) NULL,
    [AntwortOrt] varchar(1) NULL,
    [Bestaetigung] varchar(1) NULL,
    [ZUGFeRD] smallint NOT NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Kto], [Mandant])
);
GO

-- KHKMitarbeiter: 017 MainEntityTableInfo.33.cs
CREATE TABLE [KHKMitarbeiter] (
    [Nummer] varchar(20) NOT NULL,
    [Mandant] smallint NOT NULL,
    [Matchcode] varchar(50) NOT NULL,
    [Gruppe] varchar(10) NULL,
    [UserName] varchar(128) NULL,
    [Verrechnungssatz] money NULL,
    [ExterneNummer] int NULL,
    [ExternerMandant] int NULL,
    [Memo] varchar(max) NULL,
    [Aktiv] smallint NOT NULL,
    [Kartennummer] varchar(20) NULL,
    [Schichtplannummer] varchar(31) NULL,
    [Pausenabzug] smallint NOT NULL,
    [Kostentraeger] varchar(20) NULL,
    [Kostenstelle] varchar(20) NULL,
    [Vorname] varchar(35) NULL,
    [Nachname] varchar(35) NULL,
    [Geschlecht] smallint NULL,
    [ZeiterfassungAndere] smallint NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Nummer], [Mandant])
);
GO

-- KHKArtikelgruppen: 017 MainEntityTableInfo.10.cs
CREATE TABLE [KHKArtikelgruppen] (
    [Mandant] smallint NOT NULL,
    [Hauptartikelgruppe] varchar(15) NOT NULL,
    [Artikelgruppe] varchar(15) NOT NULL,
    [VaterArtikelgruppe] varchar(15) NOT NULL,
    [Bezeichnung] varchar(50) NULL,
    [Gruppenebene] smallint NULL,
    [HatUntergruppen] smallint NOT NULL,
    [Lieferant] varchar(20) NULL,
    [TempSelectKey] int IDENTITY(1,1) NOT NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Mandant], [Hauptartikelgruppe], [Artikelgruppe], [VaterArtikelgruppe])
);
GO

-- KHKArtikel: 017 MainEntityTableInfo.10.cs
CREATE TABLE [KHKArtikel] (
    [Artikelnummer] varchar(31) NOT NULL,
    [Mandant] smallint NOT NULL,
    [Bezeichnung1] varchar(50) NULL,
    [Bezeichnung2] varchar(50) NULL,
    [Matchcode] varchar(50) NULL,
    [Langtext] varchar(max) NULL,
    [Dimensionstext] varchar(max) NULL,
    [DimensionstextHTML] varchar(max) NULL,
    [DimensionstextRTF] varchar(max) NULL,
    [Memo] varchar(max) NULL,
    [Artikelgruppe] varchar(15) NULL,
    [Ersatzartikelnummer] varchar(31) NULL,
    [Hersteller] varchar(20) NULL,
    [HArtikelnummer] varchar(20) NULL,
    [Steuerklasse] smallint NULL,
    [Erloescode] smallint NULL,
    [Wareneingangscode] smallint NULL,
    [Wareneinsatzcode] smallint NULL,
    [Warenbestandcode] smallint NULL,
    [SachkontoVK] varchar(20) NULL,
    [SachkontoEK] varchar(20) NULL,
    [SachkontoWZ] varchar(20) NULL,
    [SachkontoWB] varchar(20) NULL,
    [IstEinmalartikel] smallint NOT NULL,
    [IstProvisionierbar] smallint NOT NULL,
    [Nachweispflicht] smallint NULL,
    [Verkaufsmengeneinheit] varchar(5) NULL,
    [MengenberechnungVK] varchar(10) NULL,
    [DezimalstellenVK] smallint NULL,
    [UmrechnungsfaktorVK] money NULL,
    [VerpackungseinheitVK] varchar(5) NULL,
    [UmrechnungsfaktorVPVK] money NULL,
    [PreiseinheitVK] smallint NULL,
    [Basismengeneinheit] varchar(5) NULL,
    [DezimalstellenBasis] smallint NULL,
    [Lagermengeneinheit] varchar(5) NULL,
    [DezimalstellenLager] smallint NULL,
    [UmrechnungsFaktorLME] money NULL,
    [Lagerfuehrung] smallint NOT NULL,
    [Lagerplatzzuordnung] smallint NOT NULL,
    [Gewichtseinheit] varchar(10) NULL,
    [PreispflegeEK] smallint NULL,
    [IstBestellartikel] smallint NOT NULL,
    [IstVerkaufsartikel] smallint NOT NULL,
    [Stuecklistentyp] smallint NULL,
    [IstKundenkartei] smallint NOT NULL,
    [IstLieferantenkartei] smallint NOT NULL,
    [IstRabattfaehig] smallint NOT NULL,
    [Gemeinkostenzuschlag] money NULL,
    [Bezugskostenzuschlag] money NULL,
    [Gewinnzuschlag] money NULL,
    [Bewertungssatz] varchar(5) NULL,
    [Kostenstelle] varchar(20) NULL,
    [Kostentraeger] varchar(20) NULL,
    [IstFavorit] smallint NOT NULL,
    [IstVorlage] smallint NOT NULL,
    [Chargenpflicht] smallint NULL,
    [Warennummer] varchar(10) NULL,
    [Ursprungsregion] varchar(10) NULL,
    [Bestimmungsregion] varchar(10) NULL,
    [Rabattgruppe] varchar(10) NULL,
    [Laenge] money NULL,
    [Breite] money NULL,
    [Hoehe] money NULL,
    [IntrastatMengeneinheit] varchar(20) NULL,
    [UmrechnungsfaktorIntraME] money NULL,
    [DezimalstellenIntraME] smallint NULL,
    [Hauptartikelgruppe] varchar(15) NULL,
    [Vaterartikelgruppe] varchar(15) NULL,
    [Grundpreiseinheit] varchar(5) NULL,
    [UmrechnungsfaktorGP] money NULL,
    [GrundpreisBasis] money NULL,
    [PlatzID] int NULL,
    [Entnahmeverfahren] varchar(6) NULL,
    [Variante] varchar(10) NULL,
    [Inventurmethode] smallint NULL,
    [Aktiv] smallint NOT NULL,
    [Artikelart] smallint NULL,
    [RessourcenRef] varchar(20) NULL,
    [Zeichnungsnummer] varchar(50) NULL,
    [GemeinkostenID] varchar(4) NULL,
    [MinimaleLosgroesse] money NULL,
    [MaximaleLosgroesse] money NULL,
    [IstFertigungsartikel] smallint NOT NULL,
    [IstUnterbaugruppe] smallint NOT NULL,
    [IstErsatzteil] smallint NOT NULL,
    [IstVerschleissteil] smallint NOT NULL,
    [Schwundart] varchar(1) NOT NULL,
    [Schwund] money NOT NULL,
    [PKonfigIstKonfigArtikel] smallint NOT NULL,
    [PKonfigAnwendung] varchar(100) NULL,
    [IstFremdleistung] smallint NOT NULL,
    [KalkulationsLosgroesse] money NOT NULL,
    [Ursprungsland] varchar(10) NULL,
    [StatWertEingang] money NULL,
    [StatWertVersendung] money NULL,
    [Eigenmasse] money NULL,
    [StatVerfahren] smallint NULL,
    [DezimalstellenPreis] smallint NOT NULL,
    [Verbrauchsteuer] smallint NOT NULL,
    [Besteuerungsart] smallint NOT NULL,
    [LangtextHTML] varchar(max) NULL,
    [LangtextRTF] varchar(max) NULL,
    [Herkunft] smallint NULL,
    [IstSkontierfaehig] smallint NOT NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Artikelnummer], [Mandant])
);
GO

-- KHKArtikelBezeichnung: 017 MainEntityTableInfo.10.cs
CREATE TABLE [KHKArtikelBezeichnung] (
    [Artikelnummer] varchar(31) NOT NULL,
    [Sprache] varchar(10) NOT NULL,
    [Mandant] smallint NOT NULL,
    [Bezeichnung1] varchar(50) NULL,
    [Bezeichnung2] varchar(50) NULL,
    [Dimensionstext] varchar(max) NULL,
    [DimensionstextHTML] varchar(max) NULL,
    [DimensionstextRTF] varchar(max) NULL,
    [Langtext] varchar(max) NULL,
    [LangtextHTML] varchar(max) NULL,
    [LangtextRTF] varchar(max) NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Artikelnummer], [Sprache], [Mandant])
);
GO

-- KHKArtikelVarianten: 017 MainEntityTableInfo.12.cs
CREATE TABLE [KHKArtikelVarianten] (
    [Artikelnummer] varchar(31) NOT NULL,
    [Mandant] smallint NOT NULL,
    [AuspraegungID] int NOT NULL,
    [EANNummer] varchar(15) NULL,
    [ABCKlasse] varchar(1) NULL,
    [Lagerbestand] money NULL,
    [LagerbestandOhneDispo] money NULL,
    [LagerbestandVerfuegbar] money NULL,
    [Gewicht] money NULL,
    [GewichtLME] money NULL,
    [LetzterEK] money NULL,
    [MittlererEK] money NULL,
    [KalkulatorischerEK] money NULL,
    [LetzterFEK] money NULL,
    [HatZubehoer] smallint NULL,
    [EARMeldepflicht] smallint NULL,
    [EARRegNr] varchar(50) NULL,
    [EARMarke] varchar(10) NULL,
    [EARKategorie] varchar(8) NULL,
    [EARGeraeteart] varchar(3) NULL,
    [EARProduktgruppe] varchar(3) NULL,
    [EARGewicht] money NULL,
    [FormelID] varchar(20) NULL,
    [Hauptlieferant] varchar(20) NULL,
    [LetzterLieferant] varchar(20) NULL,
    [Dispoformel] smallint NULL,
    [Dispofaktor] money NULL,
    [Bestellmenge] money NULL,
    [Bestellzeitpunkt] int NULL,
    [Meldebestand] money NULL,
    [Wiederbeschaffungszeit] smallint NULL,
    [WSIstWebshopArtikel] smallint NOT NULL,
    [WSIstVerkaufsArtikel] smallint NOT NULL,
    [WSTerminVerkaufAb] datetime NULL,
    [WSTerminVerkaufBis] datetime NULL,
    [WSIstSichtbar] smallint NOT NULL,
    [WSIstNeu] smallint NOT NULL,
    [WSTerminNeuBis] datetime NULL,
    [WSLagerAnzeige] smallint NOT NULL,
    [WSZeigeHersteller] smallint NOT NULL,
    [WSGuid] varchar(36) NULL,
    [WSIstGeaendert] smallint NOT NULL,
    [WSIstHauptbildGeaendert] smallint NOT NULL,
    [WSIstGalerieGeaendert] smallint NOT NULL,
    [WSAktuellesHauptbild] varchar(50) NULL,
    [WSAktuelleGaleriebilder] varchar(max) NULL,
    [WSIstStandardvariante] smallint NOT NULL,
    [WSMindestbestellmenge] money NOT NULL,
    [WSStaffelung] money NOT NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Artikelnummer], [Mandant], [AuspraegungID])
);
GO

-- ELBELORArtikelLieferant: 017 MainEntityTableInfo.11.cs
CREATE TABLE [ELBELORArtikelLieferant] (
    [Lieferant] varchar(20) NOT NULL,
    [Artikelnummer] varchar(31) NOT NULL,
    [Mandant] smallint NOT NULL,
    [AuspraegungID] int NOT NULL,
    [Bestellnummer] varchar(31) NULL,
    [Bezeichnung1] varchar(50) NULL,
    [Bezeichnung2] varchar(50) NULL,
    [Mindestbestellmenge] money NULL,
    [Einkaufsmengeneinheit] varchar(5) NULL,
    [MengenberechnungEK] varchar(10) NULL,
    [DezimalstellenEK] smallint NULL,
    [UmrechnungsfaktorEK] money NULL,
    [UmrechnungsfaktorVPEK] money NULL,
    [PreiseinheitEK] smallint NULL,
    [Wiederbeschaffungszeit] smallint NULL,
    [Einzelpreis] money NULL,
    [Rabattsatz] money NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Lieferant], [Artikelnummer], [Mandant], [AuspraegungID])
);
GO

-- ELBELORArtikelLieferantPreise: 017 MainEntityTableInfo.11.cs
CREATE TABLE [ELBELORArtikelLieferantPreise] (
    [Lieferant] varchar(20) NOT NULL,
    [Artikelnummer] varchar(31) NOT NULL,
    [Mandant] smallint NOT NULL,
    [AuspraegungID] int NOT NULL,
    [AbMenge] money NOT NULL,
    [Einzelpreis] money NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Lieferant], [Artikelnummer], [Mandant], [AuspraegungID], [AbMenge])
);
GO

-- ELBELORArtikelLieferantRabatte: 017 MainEntityTableInfo.11.cs
CREATE TABLE [ELBELORArtikelLieferantRabatte] (
    [Lieferant] varchar(20) NOT NULL,
    [Artikelnummer] varchar(31) NOT NULL,
    [Mandant] smallint NOT NULL,
    [AuspraegungID] int NOT NULL,
    [AbMenge] money NOT NULL,
    [Rabattsatz] money NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Lieferant], [Artikelnummer], [Mandant], [AuspraegungID], [AbMenge])
);
GO

-- KHKSammelmappen: 017 MainEntityTableInfo.51.cs
CREATE TABLE [KHKSammelmappen] (
    [ID] int NOT NULL,
    [Mandant] smallint NOT NULL,
    [Typ] smallint NOT NULL,
    [Schluessel] varchar(31) NOT NULL,
    [Schluessel2] varchar(31) NULL,
    [Mappe] smallint NOT NULL,
    [Applikation] varchar(50) NULL,
    [Datum] datetime NOT NULL,
    [Benutzer] varchar(255) NOT NULL,
    [Titel] varchar(255) NOT NULL,
    [Quelle] varchar(255) NULL,
    [Dokument] varchar(max) NULL,
    [Memo] varchar(max) NULL,
    [Optionen] smallint NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([ID], [Mandant])
);
GO

-- KHKPpsArbeitsplaetze: 017 MainEntityTableInfo.37.cs
CREATE TABLE [KHKPpsArbeitsplaetze] (
    [Arbeitsplatznummer] varchar(31) NOT NULL,
    [Mandant] smallint NOT NULL,
    [Bezeichnung1] varchar(50) NULL,
    [Bezeichnung2] varchar(50) NULL,
    [Matchcode] varchar(50) NULL,
    [Memo] varchar(max) NULL,
    [Schichtplannummer] varchar(31) NULL,
    [Wartezeittext] varchar(13) NULL,
    [Wartezeit] money NULL,
    [Leistungsgrad] money NULL,
    [LohnkostenBetrieb] money NULL,
    [ArbeitsplatzkostenBetrieb] money NULL,
    [LohnkostenRuesten] money NULL,
    [ArbeitsplatzkostenRuesten] money NULL,
    [Zusatzkosten] money NULL,
    [Kostenstelle] varchar(20) NULL,
    [Kostentraeger] varchar(20) NULL,
    [Pausenabzug] smallint NOT NULL,
    [Fertigungsgemeinkostenzuschlag] money NULL,
    [NurBarcode] varchar(1) NULL,
    [Aktiv] smallint NOT NULL,
    [BdeTerminalId] varchar(20) NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Arbeitsplatznummer], [Mandant])
);
GO

-- KHKPpsKapGruppen: 017 MainEntityTableInfo.45.cs
CREATE TABLE [KHKPpsKapGruppen] (
    [Mandant] smallint NOT NULL,
    [KapGruppe] varchar(20) NOT NULL,
    [Bezeichnung1] varchar(50) NULL,
    [Bezeichnung2] varchar(50) NULL,
    [Matchcode] varchar(50) NULL,
    [Memo] varchar(max) NULL,
    [Aktiv] smallint NOT NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Mandant], [KapGruppe])
);
GO

-- KHKPpsWerkzeuge: 017 MainEntityTableInfo.48.cs
CREATE TABLE [KHKPpsWerkzeuge] (
    [Werkzeugnummer] varchar(31) NOT NULL,
    [Mandant] smallint NOT NULL,
    [Bezeichnung1] varchar(50) NULL,
    [Bezeichnung2] varchar(50) NULL,
    [Matchcode] varchar(50) NULL,
    [Memo] varchar(max) NULL,
    [Eigentuemer] varchar(20) NULL,
    [Lieferantennummer] varchar(20) NULL,
    [Lagerort] varchar(50) NULL,
    [Index] varchar(20) NULL,
    [Leistungsgrad] money NULL,
    [FertigungsmengeProZyklus] money NULL,
    [Anschaffungskosten] money NULL,
    [KalkulatorischeKosten] money NULL,
    [IstKalkKostenProStueck] smallint NOT NULL,
    [StueckzahlProduziert] money NULL,
    [ZeitProduziert] money NULL,
    [ZeitProduzierttext] varchar(20) NULL,
    [WartungsintervallStd] money NULL,
    [WartungsintervallStdtext] varchar(13) NULL,
    [WartungsintervallStueck] money NULL,
    [Wartungskosten] money NULL,
    [WartungStueckzahlProduziert] money NULL,
    [WartungZeitProduziert] money NULL,
    [WartungZeitProduzierttext] varchar(13) NULL,
    [KalibIntervallStd] money NULL,
    [KalibIntervallIStdtext] varchar(13) NULL,
    [KalibIintervallStueck] money NULL,
    [KalibKosten] money NULL,
    [KalibStueckzahlProduziert] money NULL,
    [KalibZeitProduziert] money NULL,
    [KalibProduzierttext] varchar(13) NULL,
    [LebensdauerZeit] money NULL,
    [LebensdauerZeittext] varchar(13) NULL,
    [LebensdauerMenge] money NULL,
    [Aktiv] smallint NOT NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Werkzeugnummer], [Mandant])
);
GO

-- ELBELORPpsArbeitsgaenge: 017 MainEntityTableInfo.37.cs
CREATE TABLE [ELBELORPpsArbeitsgaenge] (
    [Arbeitsgangnummer] varchar(31) NOT NULL,
    [Mandant] smallint NOT NULL,
    [Bezeichnung1] varchar(50) NULL,
    [Bezeichnung2] varchar(50) NULL,
    [Matchcode] varchar(50) NULL,
    [Memo] varchar(max) NULL,
    [Dimensionstext] varchar(max) NULL,
    [Ruestzeittext] varchar(13) NULL,
    [Ruestzeit] money NULL,
    [Stueckzeittext] varchar(13) NULL,
    [Stueckzeit] money NULL,
    [Umrechnungsfaktor] money NULL,
    [TransportzeitFremdText] varchar(13) NULL,
    [TransportzeitFremd] money NULL,
    [StueckzeitFremdText] varchar(13) NULL,
    [StueckzeitFremd] money NULL,
    [Lieferant] varchar(20) NULL,
    [Artikelnummer] varchar(31) NULL,
    [AuspraegungId] int NOT NULL,
    [Planzeit] money NULL,
    [Planzeittext] varchar(13) NULL,
    [Arbeitsplatznummer] varchar(31) NULL,
    [Pufferzeit] money NULL,
    [Pufferzeittext] varchar(13) NULL,
    [Ueberlappungzeittext] varchar(13) NULL,
    [Ueberlappungzeit] money NULL,
    [Ueberlappungmenge] money NULL,
    [Ueberlappungtyp] varchar(1) NULL,
    [Ueberlappungprozent] money NULL,
    [AusfuehrungsArt] varchar(1) NULL,
    [DefaultRessourceTyp] smallint NULL,
    [DefaultRessourceNummer] varchar(31) NULL,
    [Aktiv] smallint NOT NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Arbeitsgangnummer], [Mandant])
);
GO

-- KHKPpsRessourcenkopf: 017 MainEntityTableInfo.45.cs
CREATE TABLE [KHKPpsRessourcenkopf] (
    [Artikelnummer] varchar(31) NOT NULL,
    [Variante] varchar(4) NOT NULL,
    [Mandant] smallint NOT NULL,
    [Bezeichnung1] varchar(50) NULL,
    [Bezeichnung2] varchar(50) NULL,
    [Matchcode] varchar(50) NULL,
    [Memo] varchar(max) NULL,
    [Zeichnungsnummer] varchar(50) NULL,
    [VonMenge] money NULL,
    [BisMenge] money NULL,
    [VonDatum] datetime NULL,
    [BisDatum] datetime NULL,
    [IstOffen] smallint NOT NULL DEFAULT 0,
    [Klassenummer] varchar(31) NULL,
    [IstFremdfertigung] smallint NOT NULL,
    [KundenKto] varchar(20) NULL,
    [VariantenID] int NULL,
    [IstDefault] smallint NULL,
    [Preisfindung] varchar(2) NULL,
    [Variantengruppe] varchar(10) NULL,
    [Menge] money NULL,
    [VKPreis] money NULL,
    [Fertigdatum] datetime NULL,
    [LieferBelID] int NULL,
    [Status] varchar(2) NULL,
    [StatIndex] smallint NULL,
    [AuspraegungID] int NOT NULL,
    [DimText] varchar(max) NULL,
    [Produktionszeit] smallint NULL,
    [UmrechnungsfaktorPZ] money NULL,
    [Sprache] varchar(3) NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Artikelnummer], [Variante], [Mandant], [AuspraegungID])
);
GO

-- KHKPpsRessourcenPositionen: 017 MainEntityTableInfo.46.cs
CREATE TABLE [KHKPpsRessourcenPositionen] (
    [Artikelnummer] varchar(31) NOT NULL,
    [Variante] varchar(4) NOT NULL,
    [AuspraegungIDKopf] int NOT NULL,
    [Mandant] smallint NOT NULL,
    [Position] smallint NOT NULL,
    [Ressourcetyp] varchar(2) NULL,
    [Ressourcenummer] varchar(31) NULL,
    [Arbeitsgangnummer] varchar(31) NULL,
    [Matchcode] varchar(50) NULL,
    [Dimensionstext] varchar(max) NULL,
    [Menge] money NULL,
    [MengeNKS] int NULL,
    [MengeBerechnung] varchar(50) NULL,
    [MengeDimensionen] varchar(50) NULL,
    [Umrechnungsfaktor] money NULL,
    [IstEinmalmenge] smallint NOT NULL,
    [Ruestzeittext] varchar(13) NULL,
    [Ruestzeit] money NULL,
    [Stueckzeittext] varchar(13) NULL,
    [Stueckzeit] money NULL,
    [Pufferzeittext] varchar(13) NULL,
    [Pufferzeit] money NULL,
    [Ueberlappungzeittext] varchar(13) NULL,
    [Ueberlappungzeit] money NULL,
    [Ueberlappungmenge] money NULL,
    [Preis] money NULL,
    [Lagermengeneinheit] varchar(5) NULL,
    [Transportzeittext] varchar(13) NULL,
    [Transportzeit] money NULL,
    [AusfuehrungsArtAG] varchar(1) NULL,
    [AuspraegungID] int NULL,
    [PlatzID] int NULL,
    [BelPosID] int NOT NULL,
    [IstGeloescht] smallint NOT NULL,
    [IstOffen] smallint NOT NULL DEFAULT 0,
    [PositionExtern] int NULL,
    [PositionExternPraefix] varchar(9) NULL,
    [PositionExternSuffix] varchar(9) NULL,
    [Materialteileart] varchar(3) NULL,
    [Auspraegungstyp] varchar(20) NULL,
    [Planzeit] money NULL,
    [Planzeittext] varchar(13) NULL,
    [Ueberlappungtyp] varchar(1) NULL,
    [Ueberlappungprozent] money NULL,
    [MengeNach] money NULL,
    [IstTextuebergabe] smallint NULL,
    [IstCadFixPos] smallint NOT NULL,
    [PosVariante] varchar(4) NULL,
    [PositionCAD] varchar(10) NULL,
    [Anzahl] int NULL,
    [FormelID] varchar(20) NULL,
    [DIM1] money NULL,
    [DIM2] money NULL,
    [DIM3] money NULL,
    [Fremdfertiger] varchar(20) NULL,
    [SollEinzelpreis] money NULL,
    [Leistungsgrad] money NULL,
    [RessourceTypAg] smallint NULL,
    [RessourceNummerAg] varchar(31) NULL,
    [PositionExternAnzeige] varchar(11) NULL,
    [KapazAnzahlMax] smallint NOT NULL,
    [MindestmengeAG] money NOT NULL DEFAULT 0,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Mandant], [BelPosID])
);
GO

-- KHKPpsRessourcenAGPositionen: 017 MainEntityTableInfo.45.cs
CREATE TABLE [KHKPpsRessourcenAGPositionen] (
    [BelAGPosID] int NOT NULL,
    [Mandant] smallint NOT NULL,
    [BelPosID] int NULL,
    [Position] smallint NOT NULL,
    [RessourceTypAg] smallint NOT NULL,
    [RessourcenummerAg] varchar(31) NULL,
    [Matchcode] varchar(50) NULL,
    [Dimensionstext] varchar(max) NULL,
    [IstMainAGPos] smallint NOT NULL,
    [Leistungsgrad] money NULL,
    [Wartezeittext] varchar(13) NULL,
    [Wartezeit] money NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([BelAGPosID], [Mandant])
);
GO

