/*
 * Address properties numbered 1 to 23 without gaps. The Liefer and Post groups list Zusatz,
 * Strasse, Land, Plz and Ort in the same order, five apart: LieferZusatz is 5 and PostZusatz is
 * 10.
 */
namespace Renlarex.OfficeLine.Engine
{
    public enum AdressePropEnum
    {
        Matchcode = 1,
        Anrede = 2,
        Name1 = 3,
        Name2 = 4,
        LieferZusatz = 5,
        LieferStrasse = 6,
        LieferLand = 7,
        LieferPlz = 8,
        LieferOrt = 9,
        PostZusatz = 10,
        PostStrasse = 11,
        PostLand = 12,
        PostPlz = 13,
        PostOrt = 14,
        Ansprache = 15,
        Telefon = 16,
        Telefax = 17,
        Mobilfunk = 18,
        Email = 19,
        Sprache = 20,
        Referenz = 21,
        Homepage = 22,
        zuHaenden = 23
    }
}
