/*
 * Three members numbered 0 to 2, with TextOnly as the zero default.
 */
namespace Renlarex.OfficeLine.Engine
{
    public enum ArtikelVariantenTextType
    {
        TextOnly = 0,
        TextWithTitles = 1,
        TextWithTitlesSingleLines = 2,
    }
}
