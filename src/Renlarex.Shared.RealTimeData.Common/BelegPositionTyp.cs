namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Kinds of document positions. BelegPosition.Positionstyp takes its numbers from these.
    /// </summary>
    public enum BelegPositionTyp
    {
        Titel,
        Artikel,
        Zwischensumme,
        Texte,
        Optional,
        AnzahlungFuerLeistungsverzeichnis,
        AnzahlungNichtFuerLeistungsverzeichnis
    }
}
