// Part of the SData client library: the request and response headers the SData client part
// builds and reads (Prefer, the message header and the specific-state header).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text.RegularExpressions;

namespace Renlarex.Shared.SData.Client
{
    /// <summary>
    /// The Prefer header (RFC 7240): return=minimal|representation, handling=lenient and the
    /// compact mode of list answers.
    /// </summary>
    public class PreferHttpHeader
    {
        public enum ReturnPreferenceType
        {
            Null,
            Minimal,
            Representation,
            Lenient
        }

        public bool IsLenientHandling { get; set; }

        public ReturnPreferenceType ReturnPreference { get; set; }

        public bool IsCompactMode { get; private set; }

        public PreferHttpHeader WithCompactMode(bool compactMode)
        {
            IsCompactMode = compactMode;
            return this;
        }

        public override string ToString()
        {
            var parts = new List<string>();
            switch (ReturnPreference)
            {
                case ReturnPreferenceType.Minimal:
                    parts.Add("return=minimal");
                    break;
                case ReturnPreferenceType.Representation:
                    parts.Add("return=representation");
                    break;
                case ReturnPreferenceType.Lenient:
                    IsLenientHandling = true;
                    break;
            }
            if (IsLenientHandling)
                parts.Add("handling=lenient");
            if (IsCompactMode)
                parts.Add("compact");
            return string.Join(", ", parts);
        }
    }

    /// <summary>
    /// A user message sent with a change; escaped so that it fits into a header.
    /// </summary>
    public class MessageHttpHeader
    {
        public string Message { get; set; }

        public override string ToString()
        {
            return Uri.EscapeDataString(Message ?? string.Empty);
        }
    }

    /// <summary>
    /// The specific state the server reports for a result, e.g. "4091" or "status=4091; ...".
    /// </summary>
    public class SpecificStateHttpHeader
    {
        public int Status { get; private set; }

        public static SpecificStateHttpHeader Parse(string value)
        {
            var match = Regex.Match(value ?? string.Empty, @"(?:status\s*=\s*)?(\d+)", RegexOptions.IgnoreCase);
            if (!match.Success)
                throw new FormatException("No status in '" + value + "'.");
            return new SpecificStateHttpHeader { Status = int.Parse(match.Groups[1].Value, CultureInfo.InvariantCulture) };
        }
    }
}
