/*
 * Reads and writes a typed value in one named slot of the logical call context, which flows with
 * the logical call across async continuations. Assigning null frees the slot. SetValueAutoReset
 * returns a guard that restores the earlier value, or frees the slot, when it is disposed. An
 * optional GUID suffix on the key gives each instance its own slot.
 */
using System;
using System.Runtime.Remoting.Messaging;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools {
    public class LogicalCallContextValueHandler<T> {
        private readonly string _key;

        public LogicalCallContextValueHandler([NotNull] string key)
            : this(key, false) {
        }

        public LogicalCallContextValueHandler([NotNull] string key, bool appendGuidToKey) {
            if (string.IsNullOrWhiteSpace(key)) {
                throw new ArgumentException("Value cannot be null or whitespace.", "key");
            }
            // The "N" format gives 32 hex digits without hyphens, so "user" becomes "user_"
            // followed by 32 hex digits.
            _key = key +
                   (appendGuidToKey ? "_" + Guid.NewGuid().ToString("N") : string.Empty);
        }

        public T Value {
            get {
                T result;
                // An empty slot, or a slot holding a value of another type, yields default(T).
                TryGetValue(out result);
                return result;
            }
            set {
                // For a non-nullable value type this check is always true, so a zero value is
                // stored rather than freeing the slot.
                if (value != null) {
                    CallContext.LogicalSetData(_key, value);
                } else {
                    Free();
                }
            }
        }

        public bool TryGetValue(out T val) {
            object retVal = CallContext.LogicalGetData(_key);
            // The is-test is false for null and for values of other types.
            if (retVal is T) {
                val = (T)retVal;
                return true;
            }
            val = default(T);
            return false;
        }

        public void Free() {
            CallContext.FreeNamedDataSlot(_key);
        }

        /// <summary>
        /// Set call context to specified value - when scope ends, the old value is retored automatically (so will be reset).
        /// </summary>
        public IDisposable SetValueAutoReset(T val) {
            T oldVal;
            // The earlier value is captured before it is overwritten, so the guard can put it
            // back.
            bool hadVal = TryGetValue(out oldVal);
            Value = val;
            // When nothing was stored before, the guard is given Free, so the slot ends up empty
            // rather than holding default(T).
            if (!hadVal) {
                return new LambdaRAIIGuard(Free); // called when scope ends
            }
            // The closure holds the captured old value and writes it back through the setter; if
            // that value is null, the setter frees the slot instead.
            return new LambdaRAIIGuard(() => {
                                           Value = oldVal;
                                       }); // called when scope ends
        }
    }
}
