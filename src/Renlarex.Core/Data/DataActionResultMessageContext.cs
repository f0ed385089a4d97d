namespace Renlarex.Core.Data
{
    using System;
    using System.Collections.Generic;
    using System.Text;

    /// <summary>
    /// Input context for messages of <see cref="DataActionResultMessage" />.
    /// </summary>
    public class DataActionResultMessageContext : List<Tuple<string, string>>, IEquatable<List<Tuple<string, string>>>
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DataActionResultMessageContext"/> class.
        /// </summary>
        public DataActionResultMessageContext() {}

        /// <summary>
        /// Initializes a new instance of the <see cref="DataActionResultMessageContext"/> class using specified capacity.
        /// </summary>
        /// <param name="capacity">The initial capacity.</param>
        public DataActionResultMessageContext(int capacity)
            : base(capacity) {}

        /// <summary>
        /// Parse from string.
        /// </summary>
        public static DataActionResultMessageContext FromString(string value)
        {
            // This parses the ToString format, "name/key/" repeated. Example: "Order/12/Line/3/"
            // splits into five parts with the last one empty, giving a capacity of 5/2 = 2 and the
            // pairs (Order, 12) and (Line, 3). value must not be null.
            var split = value.Split('/');
            var ctx = new DataActionResultMessageContext(split.Length/2);
            // Stepping two parts at a time up to Length - 1 skips the empty part after the
            // trailing slash, and it also drops an unpaired last name.
            for (var i = 0; i < split.Length - 1; i = i + 2)
            {
                ctx.Add(
                        Decode(split[i]),
                        Decode(split[i + 1]));
            }
            return ctx;
        }

        /// <summary>
        /// Add value to context.
        /// </summary>
        public DataActionResultMessageContext Add(string name, string key)
        {
            // This returns the context so that calls can be chained; Add(name) stores an empty
            // key.
            this.Add(new Tuple<string, string>(name, key));
            return this;
        }

        /// <summary>
        /// Add value to context.
        /// </summary>
        public DataActionResultMessageContext Add(string name) => this.Add(name, string.Empty);

        /// <summary>
        /// Remove last context-value.
        /// </summary>
        public DataActionResultMessageContext Pop()
        {
            // Popping an empty context does nothing.
            if (this.Count > 0)
            {
                this.RemoveAt(this.Count - 1);
            }
            return this;
        }

        /// <summary>
        /// Compare this with the passed context.
        /// </summary>
        /// <remarks>
        /// Compares the <c>ToString()</c> results.
        /// </remarks>
        /// <param name="other">The other context to compare.</param>
        /// <returns>True if the string values are exactly equal.</returns>
        public bool Equals(List<Tuple<string, string>> other)
        {
            if (other == null)
                return false;

            // Equality goes through the encoded strings, so a null, empty or whitespace-only item
            // counts as equal to an empty one.
            return other.ToString() == this.ToString();
        }

        /// <summary>
        /// Returns a string representation useful for micro comparing
        /// as well as deep storage and persisting.
        /// </summary>
        public override string ToString()
        {
            var sb = new StringBuilder();
            foreach (var tuple in this)
            {
                sb.AppendFormat("{0}/{1}/", Encode(tuple.Item1), Encode(tuple.Item2));
            }
            return sb.ToString();
        }

        /// <summary>
        /// Only '/' is escaped, because it is the separator; text that already contains "%2f" comes
        /// back from Decode as '/'. Blank values become empty, so whitespace does not survive a
        /// round trip.
        /// </summary>
        private static string Encode(string value)
        {
            return string.IsNullOrWhiteSpace(value)
                       ? string.Empty
                       : value.Replace("/", "%2f");
        }

        private static string Decode(string value)
        {
            return string.IsNullOrWhiteSpace(value)
                       ? string.Empty
                       : value.Replace("%2f", "/");
        }
    }
}
