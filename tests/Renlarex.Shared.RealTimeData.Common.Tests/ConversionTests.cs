/*
 * Tests the static Conversion helpers. It covers the mappings between the DataTypeDataRecord,
 * DataTypeExtended and DataTypeSimple enums and System types, and parsing of invariant text into
 * typed values. It also covers parsing of filter strings into Renlarex.Core.Expressions trees and
 * a quote-aware join/split round trip with SeparatedListParser.
 */
using Renlarex.Core.Expressions;
using Renlarex.Shared.RealTimeData.Common.Utilities;
using Xunit;
using E = Renlarex.Shared.RealTimeData.Common.Enumerations;

namespace Renlarex.Shared.RealTimeData.Common.Tests
{
    public class ConversionTests
    {
        [Fact]
        public void DataTypes_MapBetweenTheEnums()
        {
            // Several record types collapse to one simple type. For example, Currency becomes
            // Decimal and a data class key used as primary key becomes String.
            Assert.Equal(E.DataTypeSimple.Decimal, Conversion.DataTypeDataRecordToSimple(E.DataTypeDataRecord.Currency));
            Assert.Equal(E.DataTypeSimple.String, Conversion.DataTypeDataRecordToSimple(E.DataTypeDataRecord.DataClassKeyAsPrimaryKey));
            Assert.Equal(E.DataTypeSimple.Integer, Conversion.DataTypeExtendedToSimple(E.DataTypeExtended.IndexedString));
            Assert.Equal(E.DataTypeDataRecord.Date, Conversion.DataTypeDataRecordFromSimple(E.DataTypeSimple.Date));
            Assert.Equal(typeof(decimal), Conversion.DataTypeSimpleToSystem(E.DataTypeSimple.Decimal));
        }

        [Fact]
        public void Convert_ParsesInvariantText()
        {
            // "12.5" uses a dot and must give 12.5m whatever the current culture. "-1" read as
            // Boolean must give true.
            Assert.Equal(12.5m, Conversion.Convert("12.5", E.DataTypeSimple.Decimal, false));
            Assert.Equal(true, Conversion.Convert("-1", E.DataTypeSimple.Boolean, false));
        }

        [Fact]
        public void FilterString_BecomesExpressionTree()
        {
            // "and" joins the two comparisons as Children[0] and [1]. The quoted literal keeps its
            // apostrophe. 18 comes back as an int literal, since Assert.Equal compares it with the
            // int 18.
            var and = Assert.IsType<LogicalAndExpression>(Conversion.StringToExpression("Name = \"O'Neil\" and Age >= 18"));
            var eq = Assert.IsType<EqualsExpression>(and.Children[0]);
            Assert.Equal("Name", Assert.IsType<FieldExpression>(eq.Left).Name);
            Assert.Equal("O'Neil", Assert.IsType<LiteralExpression>(eq.Right).Value);
            var ge = Assert.IsType<GreaterThanOrEqualExpression>(and.Children[1]);
            Assert.Equal(18, Assert.IsType<LiteralExpression>(ge.Right).Value);

            // "not" applies to Active alone and leaves "or" as the root. The parenthesised part
            // stays as its own ParanthesesExpression node.
            var or = Assert.IsType<LogicalOrExpression>(Conversion.StringToExpression("not Active or (A < 1)"));
            Assert.IsType<NotExpression>(or.Children[0]);
            Assert.IsType<ParanthesesExpression>(or.Children[1]);

            // Inside quotes, "&" is part of the literal and not an operator.
            var literal = Assert.IsType<EqualsExpression>(Conversion.StringToExpression("Firma = \"A & B\""));
            Assert.Equal("A & B", Assert.IsType<LiteralExpression>(literal.Right).Value);
            // "%25", "#" and "+" inside the quotes come back verbatim, not URL-decoded.
            literal = Assert.IsType<EqualsExpression>(Conversion.StringToExpression("Nr = \"50%25 #1+2\""));
            Assert.Equal("50%25 #1+2", Assert.IsType<LiteralExpression>(literal.Right).Value);

            // An empty filter gives null, not an empty tree.
            Assert.Null(Conversion.StringToExpression(""));
        }

        [Fact]
        public void ListItems_WithQuotes_ComeBackAfterJoinAndSplit()
        {
            // One item holds the quote character and one holds the separator. Joining, splitting
            // and then stripping the delimiters must give back both items unchanged.
            var list = SeparatedListParser.GetList(new[] { "5\" Rohr", "a;b" }, ';', '"');

            var items = SeparatedListParser.RemoveDelimiter(SeparatedListParser.GetItems(list, ';', '"'), '"');

            Assert.Equal(new[] { "5\" Rohr", "a;b" }, items);
        }
    }
}
