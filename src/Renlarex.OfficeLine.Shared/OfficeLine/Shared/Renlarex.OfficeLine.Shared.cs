/*
 * Shared enums and tag constants, plus a 32-bit FNV-1a hash over a string's UTF-16 code units.
 */
using System;

namespace Renlarex.OfficeLine.Shared
{
    public enum ApplicationStateSeverity
    {
        Error = 1,

        Warning = 2
    }

    [Flags]
    public enum CharClasses
    {
      None = 0,

      Letters = 1,

      UpperCaseLetters = 2,

      LowerCaseLetters = 4,

      Digits = 8,

      SpecialChars = 16
    }

    /// <summary>
    /// Each country is a separate bit, so values combine into one, and bit 16 has no name.
    /// </summary>
    [Flags]
    public enum CountryId
    {
        Germany = 1,
        Switzerland = 2,
        Austria = 4,
        Luxembourg = 8,
        International = 32
    }

    public static class DataServiceContext
    {
        public const string UuidTag = "$uuid";

        public const string IsDirtyTag = "IsDirty";

        public const string IsSelectedTag = "IsSelected";

        public const string IsDeletedTag = "IsDeleted";

        public const string IsTemporarySavedTag = "IsTemporarySaved";
    }
}

internal sealed class StringHash
{
  #region Methods

  internal static uint ComputeStringHash(string s)
  {
    // A null string hashes to 0 and an empty one to the offset basis. For "a", (0x61 ^ 0x811C9DC5)
    // * 16777619 wraps mod 2^32 to 0xE40C292C.
    uint hash = 0;

    if (s != null)
    {
      // 2166136261 = 0x811C9DC5
      hash = 2166136261;

      for (var i = 0; i < s.Length; i++)
      {
        hash = ((s[i] ^ hash) * 16777619);
      }
    }

    return hash;
  }

  #endregion
}
