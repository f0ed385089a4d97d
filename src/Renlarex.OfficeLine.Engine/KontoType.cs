using Renlarex.OfficeLine.Shared;
namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Aufzählung der elementaren Kontenarten zur Spezifizierung und Filterung in den Kontenlisten.
    /// </summary>
    public enum KontoType
    {
        /// <summary> 1 Debitor </summary>
        TypDebitor = 1,
        /// <summary> 2 Kreditor </summary>
        TypKreditor = 2,
        /// <summary> 3 Sachkonto </summary>
        TypSachkonto = 3,
        /// <summary> 4 Kostenstelle </summary>
        TypKostenstelle = 4,
        /// <summary> 5 Kostenträger </summary>
        TypKostentraeger = 5,
        /// <summary> 6 Anlagenkonto </summary>
        TypAnlage = 6,
        /// <summary> 7 Sammelkonto Debitoren </summary>
        TypSDiverse = 7,
        /// <summary> 8 Sammelkonto Kreditoren </summary>
        TypTDiverse = 8,
        /// <summary> 9 Kostenart </summary>
        TypKostenart = 9,

        /// <summary> 1 UST-Konto</summary>
        SysUSt = 1,
        /// <summary> 2 UST-Skonte</summary>
        SysUStSkonto = 2,
        /// <summary> 3 UST-Anzahlung</summary>
        SysUStAnzahlung = 3,
        /// <summary> 4 VST-Konto</summary>
        SysVSt = 4,
        /// <summary> 5 VST-Skonto</summary>
        SysVStSkonto = 5,
        /// <summary> 6 VST-Anzahlung</summary>
        SysVStAnzahlung = 6,
        /// <summary> 7 UST nicht fällig</summary>
        SysUStNichtFaellig = 7,
        /// <summary> 8 VST nicht fällig</summary>
        SysVStNichtFaellig = 8,
        /// <summary> 9 Erlöskonto</summary>
        SysUStErloese = 9,
        /// <summary> 10 Einkaufskonto</summary>
        SysVStEinkauf = 10,
        /// <summary> 11 Debitorendifferenzen</summary>
        SysDDiv = 11,
        /// <summary> 12 Kreditorendifferenzen</summary>
        SysKDiv = 12,
        /// <summary> 13 Naturalrabatt</summary>
        SysIDiv = 13,
        /// <summary> 15 Abschreibungs-Wertberichtigung</summary>
        SysAfAWertberichtigung = 15,
        /// <summary> 21 Geldtransitverkehr</summary>
        SysGeldtransit = 21,
        /// <summary> 22 Sonderverkehr: Konto Gegenseite</summary>
        SysSvSaKto = 22,
        /// <summary> 23 Sonderverkehr: Debitor</summary>
        SysSvDebKto = 23,
        /// <summary> 24 Sonderverkehr: Kreditor</summary>
        SysSvKredKto = 24,
        /// <summary> 25 Sonderverkehr: L+L-Statistik</summary>
        SysSvStat = 25,
        /// <summary> 26 Sonderverkehr: Strukturschlüssel</summary>
        SysSu = 26,
        /// <summary> 27 Fremdwährungsverlust</summary>
        SysFwVerlust = 27,
        /// <summary> 28 Fremdwährungsgewinn</summary>
        SysFwGewinn = 28,
        /// <summary> 29 Rundungsverlust UST-Anzahlungen</summary>
        SysUStAnzGKto = 29,
        /// <summary> 30 Rundungsverlust VST-Anzahlungen</summary>
        SysVStAnzGKto = 30,
        /// <summary> 31 Gemeinkostendifferenz</summary>
        SysTDiv = 31,
        /// <summary> 32 Rundungsdifferenzen</summary>
        SysRDiv = 32,
        /// <summary> 33 Erlöskorrektur Nettopreisgrenze</summary>
        SysKlaerung = 33,
        /// <summary> 34 Wareneinsatz</summary>
        SysWareneinsatz = 34,
        /// <summary> 35 Wareneinsatzbestand</summary>
        SysWarenbestand = 35,
        /// <summary> 36 Rundung</summary>
        SysRundung = 36,
        /// <summary> 37 Erlöskorrektur Bestand</summary>
        SysUmbuchungBestand = 37,

        #region KontoAttribute

        /// <summary>Attribut = Kassenbuch</summary>
        AttribKasse = 1,

        #endregion
    }
}
