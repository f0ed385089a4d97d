// Part of the SData client library: the JSON payload format of SData resources ($key, $etag,
// $resources, $diagnoses), read into and written from Core data containers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using Renlarex.Core.Data;

namespace Renlarex.Shared.SData.Serialization
{
    /// <summary>
    /// Reads and writes data containers as SData JSON. An object becomes a container (its "$key"
    /// the key value, its "$etag" the version stamp), a nested object a child container, an array
    /// of objects a child set, and "$resources" the items of a set. The OData verbose wrapper "d"
    /// (with "results") is unwrapped. Other "$" members are kept as fields.
    /// </summary>
    internal static class JsonContainerSerializer
    {
        public static string Write(IDataContainerElement element, bool onlyChangedFields)
        {
            var sb = new StringBuilder();
            WriteElement(sb, element, onlyChangedFields);
            return sb.ToString();
        }

        private static void WriteElement(StringBuilder sb, IDataContainerElement element, bool onlyChangedFields)
        {
            var set = element as DataContainerSet;
            if (set != null)
            {
                sb.Append("{\"$resources\":");
                WriteItems(sb, set, onlyChangedFields);
                sb.Append('}');
                return;
            }
            WriteContainer(sb, (DataContainer)element, onlyChangedFields);
        }

        private static void WriteItems(StringBuilder sb, DataContainerSet set, bool onlyChangedFields)
        {
            sb.Append('[');
            var first = true;
            foreach (DataContainer item in set)
            {
                if (!first) sb.Append(',');
                first = false;
                WriteContainer(sb, item, onlyChangedFields);
            }
            sb.Append(']');
        }

        private static void WriteContainer(StringBuilder sb, DataContainer container, bool onlyChangedFields)
        {
            sb.Append('{');
            var first = true;
            if (container.KeyValue != null)
            {
                WriteName(sb, "$key", ref first);
                WriteValue(sb, container.KeyValue);
            }
            foreach (var field in container.FieldEntries)
            {
                if (onlyChangedFields && !container.FieldIsChanged(field.Key))
                    continue;
                WriteName(sb, field.Key, ref first);
                WriteValue(sb, field.Value);
            }
            foreach (var child in container.ChildEntries)
            {
                if (onlyChangedFields && !container.ChildIsChanged(child.Key))
                    continue;
                WriteName(sb, child.Key, ref first);
                if (child.Value == null)
                    sb.Append("null");
                else if (child.Value is DataContainerSet)
                    WriteItems(sb, (DataContainerSet)child.Value, false);
                else
                    WriteContainer(sb, (DataContainer)child.Value, false);
            }
            sb.Append('}');
        }

        private static void WriteName(StringBuilder sb, string name, ref bool first)
        {
            if (!first) sb.Append(',');
            first = false;
            WriteString(sb, name);
            sb.Append(':');
        }

        private static void WriteValue(StringBuilder sb, object value)
        {
            if (value == null || value is DBNull)
                sb.Append("null");
            else if (value is bool)
                sb.Append((bool)value ? "true" : "false");
            else if (value is DateTime)
                WriteString(sb, ((DateTime)value).ToString("yyyy-MM-ddTHH:mm:ss.FFFFFFF", CultureInfo.InvariantCulture));
            else if (value is byte[])
                WriteString(sb, Convert.ToBase64String((byte[])value));
            else if (value is Enum)
                sb.Append(Convert.ToInt64(value, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture));
            else if (value is IConvertible && !(value is string) && !(value is char) && !(value is Guid))
                sb.Append(Convert.ToString(value, CultureInfo.InvariantCulture));
            else
                WriteString(sb, Convert.ToString(value, CultureInfo.InvariantCulture));
        }

        private static void WriteString(StringBuilder sb, string text)
        {
            sb.Append('"');
            foreach (var c in text)
            {
                switch (c)
                {
                    case '"': sb.Append("\\\""); break;
                    case '\\': sb.Append("\\\\"); break;
                    case '\n': sb.Append("\\n"); break;
                    case '\r': sb.Append("\\r"); break;
                    case '\t': sb.Append("\\t"); break;
                    default:
                        if (c < ' ') sb.Append("\\u").Append(((int)c).ToString("x4"));
                        else sb.Append(c);
                        break;
                }
            }
            sb.Append('"');
        }

        /// <summary>
        /// Parses the text into a container or, for a set type, a set. Empty text gives null.
        /// </summary>
        public static IDataContainerElement Read(string json, Type type)
        {
            if (string.IsNullOrWhiteSpace(json))
                return null;
            var value = new Parser(json).ParseDocument();
            var obj = value as Dictionary<string, object>;
            if (obj != null && obj.Count == 1 && obj.ContainsKey("d"))
                value = obj["d"];
            obj = value as Dictionary<string, object>;
            if (obj != null && obj.ContainsKey("results") && obj["results"] is List<object>)
                value = obj["results"];

            if (typeof(DataContainerSet).IsAssignableFrom(type))
            {
                var set = (DataContainerSet)Activator.CreateInstance(type);
                var items = value as List<object>;
                obj = value as Dictionary<string, object>;
                if (items == null && obj != null && obj.ContainsKey("$resources"))
                    items = obj["$resources"] as List<object>;
                if (obj != null && obj.ContainsKey("$diagnoses"))
                    set.SetAnnotation(Client.Diagnoses.FromJson(obj["$diagnoses"] as List<object>));
                FillSet(set, items);
                return set;
            }

            obj = value as Dictionary<string, object>;
            if (obj == null)
                return null;
            var container = (DataContainer)Activator.CreateInstance(type);
            FillContainer(container, obj);
            return container;
        }

        private static void FillSet(DataContainerSet set, List<object> items)
        {
            if (items == null)
                return;
            var itemType = ItemTypeOf(set.GetType());
            foreach (var item in items.OfType<Dictionary<string, object>>())
            {
                var container = (DataContainer)Activator.CreateInstance(itemType);
                FillContainer(container, item);
                set.Add(container);
            }
        }

        private static Type ItemTypeOf(Type setType)
        {
            for (var t = setType; t != null; t = t.BaseType)
            {
                if (t.IsGenericType && t.GetGenericTypeDefinition() == typeof(DataContainerSet<>))
                    return t.GetGenericArguments()[0];
            }
            return typeof(DataContainer);
        }

        private static void FillContainer(DataContainer container, Dictionary<string, object> obj)
        {
            foreach (var pair in obj)
            {
                if (pair.Key == "$key")
                    container.KeyValue = Convert.ToString(pair.Value, CultureInfo.InvariantCulture);
                else if (pair.Key == "$etag")
                    container.VersionStamp = Convert.ToString(pair.Value, CultureInfo.InvariantCulture);
                else if (pair.Key == "$diagnoses")
                    container.SetAnnotation(Client.Diagnoses.FromJson(pair.Value as List<object>));
                else if (pair.Value is Dictionary<string, object>)
                {
                    var child = new DataContainer();
                    FillContainer(child, (Dictionary<string, object>)pair.Value);
                    container.SetChild(pair.Key, child);
                }
                else if (pair.Value is List<object> && ((List<object>)pair.Value).All(i => i is Dictionary<string, object>))
                {
                    var child = new DataContainerSet<DataContainer>();
                    FillSet(child, (List<object>)pair.Value);
                    container.SetChild(pair.Key, child);
                }
                else
                    container[pair.Key] = pair.Value;
            }
        }

        /// <summary>
        /// Parses JSON into dictionaries, lists, strings, longs, decimals, booleans and null.
        /// </summary>
        internal class Parser
        {
            private readonly string _text;
            private int _pos;

            public Parser(string text)
            {
                _text = text;
            }

            public object ParseDocument()
            {
                var value = ParseValue();
                SkipBlanks();
                if (_pos < _text.Length)
                    throw Error();
                return value;
            }

            private object ParseValue()
            {
                SkipBlanks();
                if (_pos >= _text.Length)
                    throw Error();
                var c = _text[_pos];
                if (c == '{') return ParseObject();
                if (c == '[') return ParseArray();
                if (c == '"') return ParseString();
                if (Take("true")) return true;
                if (Take("false")) return false;
                if (Take("null")) return null;
                return ParseNumber();
            }

            private Dictionary<string, object> ParseObject()
            {
                var result = new Dictionary<string, object>();
                _pos++;
                SkipBlanks();
                if (Peek('}')) { _pos++; return result; }
                while (true)
                {
                    SkipBlanks();
                    var name = ParseString();
                    SkipBlanks();
                    Expect(':');
                    result[name] = ParseValue();
                    SkipBlanks();
                    if (Peek(',')) { _pos++; continue; }
                    Expect('}');
                    return result;
                }
            }

            private List<object> ParseArray()
            {
                var result = new List<object>();
                _pos++;
                SkipBlanks();
                if (Peek(']')) { _pos++; return result; }
                while (true)
                {
                    result.Add(ParseValue());
                    SkipBlanks();
                    if (Peek(',')) { _pos++; continue; }
                    Expect(']');
                    return result;
                }
            }

            private string ParseString()
            {
                Expect('"');
                var sb = new StringBuilder();
                while (_pos < _text.Length)
                {
                    var c = _text[_pos++];
                    if (c == '"')
                        return sb.ToString();
                    if (c != '\\')
                    {
                        sb.Append(c);
                        continue;
                    }
                    if (_pos >= _text.Length) break;
                    c = _text[_pos++];
                    switch (c)
                    {
                        case 'n': sb.Append('\n'); break;
                        case 'r': sb.Append('\r'); break;
                        case 't': sb.Append('\t'); break;
                        case 'b': sb.Append('\b'); break;
                        case 'f': sb.Append('\f'); break;
                        case 'u':
                            if (_pos + 4 > _text.Length) throw Error();
                            sb.Append((char)int.Parse(_text.Substring(_pos, 4), NumberStyles.HexNumber, CultureInfo.InvariantCulture));
                            _pos += 4;
                            break;
                        default: sb.Append(c); break;
                    }
                }
                throw Error();
            }

            private object ParseNumber()
            {
                var start = _pos;
                while (_pos < _text.Length && "+-0123456789.eE".IndexOf(_text[_pos]) >= 0)
                    _pos++;
                var token = _text.Substring(start, _pos - start);
                long l;
                if (long.TryParse(token, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, out l))
                    return l;
                decimal d;
                if (decimal.TryParse(token, NumberStyles.Float, CultureInfo.InvariantCulture, out d))
                    return d;
                throw Error();
            }

            private bool Take(string word)
            {
                if (string.CompareOrdinal(_text, _pos, word, 0, word.Length) != 0)
                    return false;
                _pos += word.Length;
                return true;
            }

            private bool Peek(char c)
            {
                return _pos < _text.Length && _text[_pos] == c;
            }

            private void Expect(char c)
            {
                if (!Peek(c))
                    throw Error();
                _pos++;
            }

            private void SkipBlanks()
            {
                while (_pos < _text.Length && char.IsWhiteSpace(_text[_pos]))
                    _pos++;
            }

            private FormatException Error()
            {
                return new FormatException("Invalid JSON at position " + _pos + ".");
            }
        }
    }
}
