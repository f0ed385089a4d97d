/*
 * Pins down how ConversionHelper turns values into strings, numbers, booleans and dates. Null and
 * DBNull give each type's empty value, text is read with the thread's current culture unless the
 * extra true argument is passed, booleans use the -1 convention, and a number outside the target
 * range throws.
 */
using System;
using System.Globalization;
using System.Threading;
using Renlarex.Core.Tools;
using Xunit;

namespace Renlarex.Core.Tests
{
    public class ConversionHelperTests
    {
        [Fact]
        public void NullAndDBNullGiveTheEmptyValue()
        {
            // Null and DBNull must give the same empty result for every target type.
            foreach (var value in new object[] { null, DBNull.Value })
            {
                Assert.Equal(string.Empty, ConversionHelper.ToString(value));
                Assert.Equal(0, ConversionHelper.ToInt32(value));
                Assert.Equal(0m, ConversionHelper.ToDecimal(value));
                Assert.False(ConversionHelper.ToBoolean(value));
                Assert.Equal(DateTime.MinValue, ConversionHelper.ToDateTime(value));
            }
            // ToString turns DBNull into the empty string, which EmptyStringToNull then maps to
            // null.
            Assert.Null(ConversionHelper.EmptyStringToNull(ConversionHelper.ToString(DBNull.Value)));
        }

        [Fact]
        public void TextIsReadWithTheCultureAndUnreadableTextGivesZero()
        {
            // The culture is saved here and restored in finally, so later tests on this thread
            // keep their own culture.
            var culture = Thread.CurrentThread.CurrentCulture;
            Thread.CurrentThread.CurrentCulture = new CultureInfo("de-DE");
            try
            {
                // Under de-DE the dot groups thousands and the comma is the decimal mark, and
                // surrounding blanks are accepted.
                Assert.Equal(1234.5m, ConversionHelper.ToDecimal(" 1.234,5 "));
                // With true, "1.5" reads as 1.5 and 1.5m writes as "1.5" even under de-DE.
                Assert.Equal(1.5m, ConversionHelper.ToDecimal("1.5", true));
                Assert.Equal("1,5", ConversionHelper.ToString(1.5m));
                Assert.Equal("1.5", ConversionHelper.ToString(1.5m, true));
                // Halves round to the even neighbour: "2,5" gives 2 and "3,5" gives 4.
                Assert.Equal(2, ConversionHelper.ToInt16("2,5"));
                Assert.Equal(4, ConversionHelper.ToInt32("3,5"));
                // Unreadable or blank text gives 0 rather than an exception.
                Assert.Equal(0, ConversionHelper.ToInt32("abc"));
                Assert.Equal(0, ConversionHelper.ToInt32("   "));
            }
            finally
            {
                Thread.CurrentThread.CurrentCulture = culture;
            }
        }

        [Fact]
        public void BooleansFollowVisualBasic()
        {
            // True converts to -1 as in Visual Basic, and the string "True" likewise to (short)-1.
            // "-1" reads as true, while "0" and words that are no boolean read as false.
            Assert.Equal(-1, ConversionHelper.ToInt16(true));
            Assert.Equal((short)-1, ConversionHelper.ToDBBoolean("True"));
            Assert.True(ConversionHelper.ToBoolean("-1"));
            Assert.False(ConversionHelper.ToBoolean("0"));
            Assert.False(ConversionHelper.ToBoolean("nein"));
        }

        [Fact]
        public void OutOfRangeNumbersThrow()
        {
            // 40000 exceeds the Int16 maximum of 32767, so the conversion throws OverflowException
            // instead of wrapping.
            Assert.Throws<OverflowException>(() => ConversionHelper.ToInt16(40000));
        }
    }
}
