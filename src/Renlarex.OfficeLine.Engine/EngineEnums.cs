namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Answers of IClientCallback.ShowMessage, numbered as the message box results of the client.
    /// </summary>
    public enum MessageResult
    {
        Cancel = 2,
        Yes = 6,
        No = 7
    }

    /// <summary>
    /// Group tables of KHKGruppen.
    /// </summary>
    public static class KhkGruppen
    {
        /// <summary>
        /// Column Typ of KHKGruppen: the groups that are posting circles (journals) and the
        /// evaluation circles built from them.
        /// </summary>
        public enum KhkGruppenTypen
        {
            Buchungskreise = 10000,
            Auswertungskreise = 10001
        }
    }

    /// <summary>
    /// Account types as Konto stores them (column KtoTyp), under the names of the account
    /// presets; the numbers are those of <see cref="KontoType"/>.
    /// </summary>
    public enum KontoTypEnum
    {
        Debitoren = KontoType.TypDebitor,
        Kreditoren = KontoType.TypKreditor,
        Sachkonto = KontoType.TypSachkonto,
        Kostenstelle = KontoType.TypKostenstelle,
        Kostentraeger = KontoType.TypKostentraeger,
        Anlage = KontoType.TypAnlage,
        SachkontoDivers = KontoType.TypSDiverse,
        KostenstelleDivers = KontoType.TypTDiverse,
        Erfolgskonto = KontoType.TypKostenart
    }

    /// <summary>
    /// Column Teilnahme of an account: take part in cost accounting as the account type says,
    /// never, or always.
    /// </summary>
    public enum KostenrechnungOptions : short
    {
        KostenrechnungAktiv = 0,
        KostenrechnungInaktiv = 1,
        KostenrechnungImmer = 2
    }
}
