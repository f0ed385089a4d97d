using System;
using System.Runtime.Remoting.Messaging;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools {
    /// <summary>
    ///     Use when counting should be performed within parent/child contexts that are possibly
    ///     executed by async await (i.e. across thread boundaries!). Associates counter state with the logical thread.
    ///    <remarks>
    ///     Like all other class derived from <see cref="CallContext" />, remember:
    ///     The call context must be imported or exported when crossing AppDomain boundaries. 
    ///     When crossing AppDomain boundaries, the values stored in the call context are also 
    ///     cloned since the AppDomains are not allowed to share any managed state. Thus the 
    ///     values to be stored in the call context must be serializable.
    ///     </remarks>
    /// </summary>
    /// <example>
    ///     Use it like following, next time in your Render method:
    ///     <code language="cs"><![CDATA[
    ///     _renderCountMonitor = new LogicalCountMonitor("ThreadLibrary.MainUi.PageRenderQueue+CallContext.LogicalRenderCountKey");
    ///     
    ///     void RenderMethod(Action act) {
    ///         using (_renderCountMonitor.Enter()) {
    ///             if (_renderCountMonitor.IsSet) {
    ///                 act(); 
    ///             }
    ///         }
    ///     }
    ///     ]]></code>
    /// </example>
    public partial class LogicalCountMonitor {
        private readonly string _callContextKeyName;

        /// <summary>
        /// True while an Enter scope is still undisposed, whether it is in this flow or inherited
        /// from a parent flow.
        /// </summary>
        public bool IsSet {
            get { return GetActiveCallContextObj() != null; }
        }

        /// <param name="callContextKeyName">
        /// The call context key, which use to retrieve the logical value.
        /// </param>
        /// <param name="appendGuidToKeyName">
        /// If true a guid as string is concatenated to the key (i.e. static variable usage may
        /// cause unexpected behavior from several threads). Use a unique call context key then setting this to false.
        /// </param>
        public LogicalCountMonitor([NotNull] string callContextKeyName, bool appendGuidToKeyName) {
            if (string.IsNullOrWhiteSpace(callContextKeyName)) {
                throw new ArgumentException("Value cannot be null or whitespace.", "callContextKeyName");
            }
            // "D" formats the GUID with hyphens.
            _callContextKeyName = appendGuidToKeyName
                                      ? callContextKeyName + "_" +
                                        Guid.NewGuid().ToString("D")
                                      : callContextKeyName;
        }

        /// <summary>
        /// Pushes a new scope whose parent is the nearest still-active one, and disposing the
        /// returned object ends it. The objects are shared by reference, so a scope ended in a
        /// child flow counts as ended in its parent too.
        /// </summary>
        public IDisposable Enter() {
            // get active one of parent to discard it or skip it if not set
            var activeParent = GetActiveCallContextObj();
            var obj = new LogicalCountMonitorCallContextObj {
                CallContextKeyName = _callContextKeyName,
                Parent = activeParent,
            };
            SetCallContextObj(obj);
            return obj;
        }

        private LogicalCountMonitorCallContextObj GetActiveCallContextObj() {
            // A stored scope that was disposed is replaced by its nearest active ancestor, or the
            // slot is freed when none is left. Even reading IsSet can therefore write to the call
            // context.
            var obj = (LogicalCountMonitorCallContextObj)CallContext.LogicalGetData(_callContextKeyName);
            if (obj != null) {
                var activeObj = obj.GetActiveObj();
                if (!ReferenceEquals(obj, activeObj)) {
                    obj = activeObj;
                    SetCallContextObj(obj);
                }
            }
            return obj;
        }

        private void SetCallContextObj(LogicalCountMonitorCallContextObj newVal) {
            // Null frees the slot rather than storing null.
            if (newVal != null) {
                CallContext.LogicalSetData(_callContextKeyName, newVal);
            } else {
                CallContext.FreeNamedDataSlot(_callContextKeyName);
            }
        }


    }
}
