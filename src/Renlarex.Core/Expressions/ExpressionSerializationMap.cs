/*
 * Two static helpers for expression XML. ExpressionSerializationHelper turns literal values into
 * XML text and back for a fixed list of primitive types, choosing the conversion by the type
 * passed in. ExpressionSerializationMap maps an element name to the ReadFrom factory of the node
 * type that reads it. Node classes call its ReadFrom with the reader on a child element, and the
 * factory builds the node and consumes that element. A node's WriteXml must use its registered
 * tag, as EqualsExpression writes Eq, for its output to be read back.
 */
using System;
using System.Collections.Generic;
using System.Xml;

namespace Renlarex.Core.Expressions
{
    internal static class ExpressionSerializationHelper
    {
        /// <summary>
        /// The branch is chosen by exact match on valueType, not on the value's runtime type, and
        /// each branch unboxes to that type. The value must therefore be boxed as exactly that
        /// type: an int passed with typeof(long) fails the unboxing. Nullable types and enums match
        /// no branch.
        /// </summary>
        internal static string LiteralValueToString(object value, Type valueType)
        {
            if (valueType == typeof(string))
                return (string)value;

            if (valueType == typeof(byte))
                return XmlConvert.ToString((byte)value);

            if (valueType == typeof(short))
                return XmlConvert.ToString((short)value);

            if (valueType == typeof(int))
                return XmlConvert.ToString((int)value);

            if (valueType == typeof(long))
                return XmlConvert.ToString((long)value);

            if (valueType == typeof(float))
                return XmlConvert.ToString((float)value);

            if (valueType == typeof(double))
                return XmlConvert.ToString((double)value);

            if (valueType == typeof(decimal))
                return XmlConvert.ToString((decimal)value);

            // This side writes in Unspecified mode while StringToLiteralValue reads back in Local
            // mode, so a change on one side has to be matched on the other.
            if (valueType == typeof(DateTime))
                return XmlConvert.ToString((DateTime)value, XmlDateTimeSerializationMode.Unspecified);

            // A TimeSpan becomes an xs:duration, for example 90 minutes gives PT1H30M.
            if (valueType == typeof(TimeSpan))
                return XmlConvert.ToString((TimeSpan)value);

            if (valueType == typeof(bool))
                return XmlConvert.ToString((bool)value);

            if (valueType == typeof(Guid))
                return XmlConvert.ToString((Guid)value);

            if (valueType == typeof(char))
                return XmlConvert.ToString((char)value);

            // Every other type ends here, including a null valueType, since each comparison above
            // is then false.
            throw new NotSupportedException("Der Datentyp des Literals wird nicht unterstützt.");

        }

        /// <summary>
        /// Mirrors LiteralValueToString type for type. Malformed text throws FormatException and
        /// out-of-range text throws OverflowException, for example "300" for byte.
        /// </summary>
        internal static object StringToLiteralValue(string value, Type valueType)
        {
            if (valueType == typeof(string))
                return value;

            if (valueType == typeof(byte))
                return XmlConvert.ToByte(value);

            if (valueType == typeof(short))
                return XmlConvert.ToInt16(value);

            if (valueType == typeof(int))
                return XmlConvert.ToInt32(value);

            if (valueType == typeof(long))
                return XmlConvert.ToInt64(value);

            if (valueType == typeof(float))
                return XmlConvert.ToSingle(value);

            if (valueType == typeof(double))
                return XmlConvert.ToDouble(value);

            if (valueType == typeof(decimal))
                return XmlConvert.ToDecimal(value);

            // Local mode returns a local-kind DateTime and converts text carrying a UTC or offset
            // designator to local time.
            if (valueType == typeof(DateTime))
                return XmlConvert.ToDateTime(value, XmlDateTimeSerializationMode.Local);

            if (valueType == typeof(TimeSpan))
                return XmlConvert.ToTimeSpan(value);

            // Accepts true, false, 1 and 0.
            if (valueType == typeof(bool))
                return XmlConvert.ToBoolean(value);

            if (valueType == typeof(Guid))
                return XmlConvert.ToGuid(value);

            if (valueType == typeof(char))
                return XmlConvert.ToChar(value);

            throw new NotSupportedException("Der Datentyp des Literals wird nicht unterstützt.");
        }
    }

    /// <summary>
    /// Definiert die Map der serialisierbaren Knoten-Typen.
    /// </summary>
    public static class ExpressionSerializationMap
    {
        /// <summary>
        /// FieldExpression
        /// </summary>
        public const string FieldTag = "Field";
        public const string LiteralTag = "Literal";
        /// <summary>
        /// EqualExpression
        /// </summary>
        public const string EqualTag = "Eq";
        public const string NotEqualTag = "Ne";

        public const string LessThanTag = "Lt";
        public const string LessThanOrEqualTag = "Le";
        public const string GreaterThanTag = "Gt";
        public const string GreaterThanOrEqualTag = "Ge";

        public const string NotTag = "Not";

        public const string IsNullTag = "IsNull";
        public const string IsNotNullTag = "IsNotNull";

        public const string ParanthesesTag = "P";
        public const string AndTag = "And";
        public const string OrTag = "Or";

        public const string BetweenTag = "Between";
        public const string LikeTag = "Like";
        public const string PlusTag = "Plus";
        public const string MinusTag = "Minus";
        public const string DivideTag = "Divide";
        public const string MultiplyTag = "Multiply";

        public const string FunctionTag = "Fct";
        public const string CaseTag = "Case";
        public const string InTag = "In";

        public const string ParameterTag = "Param";

        public const string FieldAssignTag = "Set";
        public const string OrderTag = "Order";

        /// <summary>
        /// These three names have no entry in _map, so ReadFrom with them throws. Criteria finds
        /// Restrictions and SortOrder by comparing names itself.
        /// </summary>
        public const string CriteriaTag = "Criteria";
        public const string RestrictionsTag = "Restrictions";
        public const string SortOrderTag = "SortOrder";

        /// <summary>
        /// Keys use the default case-sensitive comparison, so Eq matches but eq does not. The map
        /// is filled once by the static constructor and only read afterwards.
        /// </summary>
        private static readonly Dictionary<string, Func<XmlReader, Expression>> _map = new Dictionary<string, Func<XmlReader, Expression>>();

        /// <summary>
        /// Dictionary.Add throws on a duplicate key. Two tags with the same value would make this
        /// type initializer fail, and every later use of the class would throw
        /// TypeInitializationException.
        /// </summary>
        static ExpressionSerializationMap()
        {
            // common
            _map.Add(FieldTag, FieldExpression.ReadFrom);

            // predicants
            _map.Add(LiteralTag, LiteralExpression.ReadFrom);
            _map.Add(EqualTag, EqualsExpression.ReadFrom);
            _map.Add(NotEqualTag, NotEqualsExpression.ReadFrom);

            _map.Add(LessThanTag, LessThanExpression.ReadFrom);
            _map.Add(LessThanOrEqualTag, LessThanOrEqualExpression.ReadFrom);
            _map.Add(GreaterThanTag, GreaterThanExpression.ReadFrom);
            _map.Add(GreaterThanOrEqualTag, GreaterThanOrEqualExpression.ReadFrom);

            _map.Add(NotTag, NotExpression.ReadFrom);

            _map.Add(IsNullTag, IsNullExpression.ReadFrom);
            _map.Add(IsNotNullTag, IsNotNullExpression.ReadFrom);

            // distributives
            // -> boolean
            _map.Add(ParanthesesTag, ParanthesesExpression.ReadFrom);
            _map.Add(AndTag, LogicalAndExpression.ReadFrom);
            _map.Add(OrTag, LogicalOrExpression.ReadFrom);

            // -> other
            _map.Add(BetweenTag, BetweenExpression.ReadFrom);
            _map.Add(LikeTag, LikeExpression.ReadFrom);

            _map.Add(PlusTag, PlusExpression.ReadFrom);
            _map.Add(MinusTag, MinusExpression.ReadFrom);
            _map.Add(DivideTag, DivideExpression.ReadFrom);
            _map.Add(MultiplyTag, MultiplyExpression.ReadFrom);

            _map.Add(FunctionTag, FunctionExpression.ReadFrom);
            _map.Add(CaseTag, CaseExpression.ReadFrom);
            _map.Add(FieldAssignTag, FieldAssignmentExpression.ReadFrom);
            _map.Add(OrderTag, OrderExpression.ReadFrom);
            _map.Add(InTag, InExpression.ReadFrom);

            _map.Add(ParameterTag, ParameterExpression.ReadFrom);
        }

        /// <summary>
        /// Liest den zum Tag passenden Ausdruck vom angegebenen <see cref="XmlReader"/> ein.
        /// </summary>
        /// <param name="tag">Der Element-Name des Ausdrucks.</param>
        /// <param name="reader">Der <see cref="XmlReader"/> für die Daten.</param>
        /// <returns>Der eingelesene Ausdruck.</returns>
        public static Expression ReadFrom(string tag, XmlReader reader)
        {
            // An unregistered tag throws KeyNotFoundException from the indexer, and a null tag
            // throws ArgumentNullException. The reader must be on the element named by tag, which
            // the factory then consumes.
            return _map[tag](reader);
        }
    }
}
