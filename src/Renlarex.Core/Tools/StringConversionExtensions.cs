namespace Renlarex.Core.Tools
{
    /// <summary>
    /// Conversions of text values (settings, expression parameters, database values) in the same
    /// way as <see cref="ConversionHelper"/>.
    /// </summary>
    public static class StringConversionExtensions
    {
        public static short ToInt16(this string value)
        {
            return ConversionHelper.ToInt16(value);
        }

        public static int ToInt32(this string value)
        {
            return ConversionHelper.ToInt32(value);
        }

        public static bool ToBoolean(this string value)
        {
            return ConversionHelper.ToBoolean(value);
        }
    }
}
