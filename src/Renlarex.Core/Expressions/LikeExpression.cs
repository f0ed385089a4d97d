/*
 * Represents a pattern match of a tested expression against a string pattern under a match mode.
 * In XML it is a Like element with Pattern and Mode attributes and a Test child that wraps the
 * tested expression, and the overridden read and write hooks handle exactly those three parts.
 * ReadFrom starts from an empty instance, so anything absent from the XML keeps its default.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class LikeExpression : Expression , IRestrictionExpression
	{
		private const string TestTag = "Test";
		private const string PatternAttributeName = "Pattern";
		private const string MatchmodeAttributeName = "Mode";

        public static LikeExpression ReadFrom(XmlReader reader)
        {
            var expression = new LikeExpression();
            expression.ReadXml(reader);
            return expression;
        }

		public LikeExpression()
		{
		}
		public LikeExpression(IExpression test, string pattern, LikeMatchmode matchmode)
		{
			Test = test;
			Pattern = pattern;
			Matchmode = matchmode;
		}

		public LikeMatchmode Matchmode { get; set; }
		public IExpression Test { get; set; }
		public string Pattern { get; set; }

		public override ExpressionType NodeType
		{
			get
			{
				return ExpressionType.Like;
			}
		}
		
		public override IExpression Clone()
		{
			// Only the tested expression is cloned; the pattern string and the enum value are
			// reused as they are.
			return new LikeExpression(Test == null ? null : Test.Clone(), Pattern, Matchmode);

		}

		public override void Accept(ExpressionVisitor visitor)
		{
			if (!visitor.VisitLike(this)) 
				base.Accept(visitor);
		}

        protected override bool ReadElement(XmlReader reader)
        {
            // Reading past the Test start tag and then skipping to content puts the reader on the
            // wrapped expression, whose element name selects the reader in
            // ExpressionSerializationMap.
            if (reader.Name == TestTag && reader.Read())
            {
                reader.MoveToContent();
                this.Test = ExpressionSerializationMap.ReadFrom(reader.Name, reader);
                return true;
            }
            return false;
        }

        protected override bool ReadAttribute(XmlReader reader)
        {
            if (reader.Name == PatternAttributeName)
            {
                this.Pattern = reader.ReadContentAsString();
                return true;
            }

            if (reader.Name == MatchmodeAttributeName)
            {
                // Enum.Parse needs a defined LikeMatchmode name in matching case; any other text
                // throws ArgumentException.
                this.Matchmode = (LikeMatchmode)System.Enum.Parse(typeof(LikeMatchmode), reader.ReadContentAsString());
                return true;
            }

            return false;
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Like");

                base.WriteXml(writer);

            writer.WriteEndElement();
        }

        protected override void WriteElements(XmlWriter writer)
        {
			// Test must be set before writing, since the cast and the WriteXml call need a
			// non-null object that implements IXmlSerializable.
			writer.WriteStartElement(TestTag);
			
			    ((System.Xml.Serialization.IXmlSerializable)Test).WriteXml(writer);
			    
    		writer.WriteEndElement();
        }
        protected override void WriteAttributes(XmlWriter writer)
        {
            writer.WriteAttributeString(PatternAttributeName, Pattern);
            writer.WriteAttributeString(MatchmodeAttributeName, System.Enum.GetName(typeof(LikeMatchmode), Matchmode));
        }
	}
}
