/*
 * Applies a token's width settings to its text: longer values are cut to Max and shorter values
 * are padded to Min. When either setting is defined, the value must not be null.
 */
namespace Renlarex.Core.Diagnostics
{
    public static class PatternFormattingFormatterFactory
    {
        public static string Format(string value, PatternFormattingInfo formattingInfo)
        {
            if (formattingInfo.IsDefined)
            {
                if (formattingInfo.Max != null)
                {
                    // Truncation returns at once, so Min is not checked afterwards; with Max 3,
                    // "abcdef" becomes "abc".
                    if (value.Length > formattingInfo.Max.Value)
                    {
                        return (value.Substring(0, formattingInfo.Max.Value));
                    }
                }

                if (formattingInfo.Min != null)
                {
                    if (value.Length < formattingInfo.Min.Value)
                    {
                        // With Min 5, "ab" becomes "ab   " when left-aligned and "   ab"
                        // otherwise.
                        if (formattingInfo.LeftAlign)
                        {
                            return (value.PadRight(formattingInfo.Min.Value));
                        }
                        return (value.PadLeft(formattingInfo.Min.Value));
                    }
                }
            }
            return (value);
        }
    }
}
