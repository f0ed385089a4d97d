using System.Collections.Generic;

namespace System.Linq
{
    /// <summary>
    /// Liste von in der .net-Runtime noch nicht vorhandenen Linq-Erweiterungen.
    /// </summary>
    public static class LinqExtensions
    {
        /// <summary>
        /// Entspricht der Methode List&lt;T&gt;.ForEach(Action&lt;T&gt; action), ist aber nicht auf die List&lt;T&gt;-Datenstruktur beschränkt.
        /// Ruft die angegebene Action&lt;T&gt;-Methode für jedes Element des IEnumerable&lt;T&gt; auf.
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="collection"></param>
        /// <param name="action"></param>
        public static void ForEach<T>(this IEnumerable<T> collection, Action<T> action)
        {
            // Items are passed in enumeration order and the sequence is enumerated once; an
            // exception thrown by the action stops the loop and propagates, and a null collection
            // throws.
            foreach (var item in collection)
                action(item);
        }
    }
}
