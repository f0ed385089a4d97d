/*
 * Gives any IList<T> range add, range insert and remove-by-predicate. When the list is a List<T>,
 * its own bulk methods are used; otherwise the work is done one item at a time.
 */
using System;
using System.Collections.Generic;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools {
    public static class ListExtensions {
        public static void AddRange<T>([NotNull] this IList<T> list, [NotNull] IEnumerable<T> items) {
            if (list == null) {
                throw new ArgumentNullException("list");
            }
            if (items == null) {
                throw new ArgumentNullException("items");
            }
            // A List<T> takes the bulk path; any other IList<T> gets one Add per item.
            if (list is List<T>) {
                ((List<T>)list).AddRange(items);
            } else {
                foreach (T item in items) {
                    list.Add(item);
                }
            }
        }

        public static void InsertRange<T>([NotNull] this IList<T> list, int index, [NotNull] IEnumerable<T> items) {
            if (list == null) {
                throw new ArgumentNullException("list");
            }
            // An index equal to Count is allowed and appends the items. The index is checked
            // before items is checked for null.
            if (index < 0 || index > list.Count) {
                throw new ArgumentOutOfRangeException("index");
            }
            if (items == null) {
                throw new ArgumentNullException("items");
            }
            if (list is List<T>) {
                ((List<T>)list).InsertRange(index, items);
            } else {
                foreach (T item in items) {
                    // The index advances after each insert so the items keep their source order:
                    // inserting a, b at 1 into [x, y] gives [x, a, b, y].
                    list.Insert(index++, item);
                }
            }
        }

        public static void Remove<T>([NotNull] this IList<T> item, [NotNull] Predicate<T> filter) {
            if (item == null) {
                throw new ArgumentNullException("item");
            }
            if (filter == null) {
                throw new ArgumentNullException("filter");
            }

            for (int i = 0; i < item.Count; i++) {
                if (filter(item[i])) {
                    item.RemoveAt(i);
                    // Stepping i back makes the element that shifted into slot i get tested too:
                    // removing the even numbers from [2, 4, 5] removes 2, then tests 4 at index 0.
                    i--;
                }
            }
        }
    }
}
