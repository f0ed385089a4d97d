/*
 * Wraps IDictionary add and lookup so that, when IncludeKeyNameToExceptions is given, the thrown
 * exception carries the offending key in its message. It also offers a lookup that returns a
 * fallback instead of throwing.
 */
using System;
using System.Collections.Generic;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools
{
    public static class DictionaryExtensions
    {
        public static void AddEx<TKey, TValue>([NotNull] this IDictionary<TKey, TValue> dictionary, TKey key, TValue value)
        {
            AddEx(dictionary, key, value, DictionaryExtensionOptions.None);
        }


        public static void AddEx<TKey, TValue>([NotNull] this IDictionary<TKey, TValue> dictionary, TKey key, TValue value, DictionaryExtensionOptions options)
        {
            if(dictionary == null)
                throw new ArgumentNullException(nameof(dictionary));

            try
            {
                dictionary.Add(key, value);
            }
            catch (ArgumentException ex)
            {
                // The original exception is kept as the inner exception; without the flag it is
                // rethrown unchanged. An ArgumentNullException from Add is wrapped too, since it
                // derives from ArgumentException.
                if(options.HasFlag(DictionaryExtensionOptions.IncludeKeyNameToExceptions))
                    throw new ArgumentException(BuildExceptionMessageWithKey(ex.Message, key), ex);

                throw;
            }
        }


        public static TValue GetValueEx<TKey, TValue>([NotNull] this IDictionary<TKey, TValue> dictionary, TKey key)
        {
            return GetValueEx(dictionary, key, DictionaryExtensionOptions.None);
        }


        public static TValue GetValueEx<TKey, TValue>([NotNull] this IDictionary<TKey, TValue> dictionary, TKey key, DictionaryExtensionOptions options)
        {
            if(dictionary == null)
                throw new ArgumentNullException(nameof(dictionary));

            try
            {
                return dictionary[key];
            }
            catch (KeyNotFoundException ex)
            {
                // Only a missing key is wrapped; other exceptions from the indexer pass through as
                // they are.
                if(options.HasFlag(DictionaryExtensionOptions.IncludeKeyNameToExceptions))
                    throw new KeyNotFoundException(BuildExceptionMessageWithKey(ex.Message, key), ex);

                throw;
            }
        }


        public static TValue TryGetValueEx<TKey, TValue>([NotNull] this IDictionary<TKey, TValue> dictionary, TKey key)
        {
            // A missing key yields default(TValue), which cannot be told apart from a stored
            // default value.
            return TryGetValueEx(dictionary, key, default);
        }


        public static TValue TryGetValueEx<TKey, TValue>([NotNull] this IDictionary<TKey, TValue> dictionary, TKey key, TValue nullValue)
        {
            if(dictionary == null)
                throw new ArgumentNullException(nameof(dictionary));

            if(!dictionary.TryGetValue(key, out TValue value))
                return nullValue;

            return value;
        }


        private static string BuildExceptionMessageWithKey(string message, [CanBeNull] object key)
        {
            // Example: a duplicate key 42 gives the original message, a line break, then Key:
            // "42"; a null key is shown as <null>.
            return message + Environment.NewLine + $@"Key: ""{key?.ToString() ?? "<null>"}""";
        }
    }
}
