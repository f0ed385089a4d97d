namespace Renlarex.Shared.Presentation.Core.Enums
{
    /// <summary>
    /// Font sizes of the rich text editors, as RTF half-points (the \fs value): Size8 is 8 pt.
    /// </summary>
    public enum TextFontSize
    {
        Size8 = 16
    }
}
