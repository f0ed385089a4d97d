/*
 * Holds the width settings parsed from one pattern token; IsDefined is true once Min or Max is
 * set.
 */
namespace Renlarex.Core.Diagnostics
{
    public class PatternFormattingInfo
    {
        public int? Min { get; set; }

        public int? Max { get; set; }

        public bool LeftAlign { get; set; }

        public bool IsDefined
        {
            get { return ((Min != null) || (Max != null)); }
        }
    }
}
