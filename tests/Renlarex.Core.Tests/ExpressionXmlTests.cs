/*
 * Round-trips Criteria through XML. Write serializes without an XML declaration so that two
 * serializations can be compared as strings, and Read positions the reader on the root element
 * before Criteria.ReadXml. A tree counts as preserved when writing the copy yields exactly the
 * same text. Selected nodes are also cast and checked to confirm that literal values keep their
 * type. Unknown tags, indentation and the visitor's handling of order nodes each get their own
 * test.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Xml;
using Renlarex.Core.Expressions;
using Xunit;

namespace Renlarex.Core.Tests
{
    public class ExpressionXmlTests
    {
        private static string Write(Criteria criteria)
        {
            var text = new StringBuilder();
            using (var writer = XmlWriter.Create(text, new XmlWriterSettings { OmitXmlDeclaration = true }))
            {
                criteria.WriteXml(writer);
            }
            return text.ToString();
        }

        private static Criteria Read(string xml)
        {
            var criteria = new Criteria();
            using (var reader = XmlReader.Create(new StringReader(xml)))
            {
                // ReadXml is handed a reader already standing on the root element.
                reader.MoveToContent();
                criteria.ReadXml(reader);
            }
            return criteria;
        }

        [Fact]
        public void CriteriaWrittenToXmlReadsBackToTheSameTree()
        {
            var criteria = new Criteria()
                .Add(Expression.Eq(Expression.Field("Name", "Kunden"), Expression.Literal("O'Neil")))
                .Add(Expression.In(Expression.Field("Id"), 1, 2, 3))
                .Add(Expression.Between("Datum", new DateTime(2020, 1, 31), new DateTime(2020, 12, 31)))
                .Add(Expression.Not(Expression.Gt(Expression.Field("Menge"), Expression.Literal(1.5m))))
                .AddOrderDescending("Datum");

            var xml = Write(criteria);
            var copy = Read(xml);

            // Identical text after a second write shows that the read tree matches the written
            // one.
            Assert.Equal(xml, Write(copy));
            // The four Add calls end up as one LogicalAndExpression whose four children keep the
            // order they were added in.
            var and = Assert.IsType<LogicalAndExpression>(copy.Restrictions.Expression);
            Assert.Equal(4, and.Children.Count);
            var literal = (LiteralExpression)((EqualsExpression)and.Children[0]).Right;
            // The apostrophe survives the round trip unchanged.
            Assert.Equal("O'Neil", literal.Value);
            var gt = (GreaterThanExpression)((NotExpression)and.Children[3]).Operant;
            // The literal under Not and Gt comes back as the decimal 1.5m.
            Assert.Equal(1.5m, ((LiteralExpression)gt.Right).Value);
        }

        [Fact]
        public void IndentedCriteriaReadsBackToTheSameTree()
        {
            var criteria = new Criteria()
                .Add(Expression.Between("Datum", new DateTime(2020, 1, 31), new DateTime(2020, 12, 31)))
                .Add(Expression.In(Expression.Field("Id"), 1, 2))
                .Add(Expression.Like("Name", "M%", LikeMatchmode.Exact))
                .Add(Expression.Eq(Expression.Field("Art"),
                    new CaseExpression(Expression.Field("Typ"), Expression.Literal(0)).Add(Expression.Literal(1), Expression.Literal(2))));

            var text = new StringBuilder();
            // Indent puts whitespace between elements. Reading must ignore it, so the copy writes
            // the same as the unindented original.
            using (var writer = XmlWriter.Create(text, new XmlWriterSettings { OmitXmlDeclaration = true, Indent = true }))
            {
                criteria.WriteXml(writer);
            }

            Assert.Equal(Write(criteria), Write(Read(text.ToString())));
        }

        [Fact]
        public void UnknownTagFailsToRead()
        {
            using (var reader = XmlReader.Create(new StringReader("<Unknown/>")))
            {
                // An element name that matches no expression type makes ReadFrom throw
                // KeyNotFoundException.
                Assert.Throws<KeyNotFoundException>(() => Expression.ReadFrom(reader));
            }
        }

        [Fact]
        public void VisitorReachesOrderNodes()
        {
            var visitor = new OrderCounter();
            var criteria = new Criteria().AddOrderAscending("Name");
            // Each order from SortOrder is passed to Visit, which must dispatch it to VisitOrder;
            // one ascending order gives a count of 1.
            foreach (var order in criteria.SortOrder.OrderExpressions)
                visitor.Visit(order);
            Assert.Equal(1, visitor.Count);
        }

        /// <summary>
        /// Counts the order nodes handed to VisitOrder.
        /// </summary>
        private class OrderCounter : ExpressionVisitor
        {
            public int Count;

            public override bool VisitOrder(OrderExpression expression)
            {
                Count++;
                return true;
            }
        }
    }
}
