using System;
using System.Runtime.CompilerServices;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Accessors keyed by the calling property's name, for the properties written as
    /// <c>get => GetValue&lt;T&gt;()</c> / <c>set => SetChild(value)</c>. They store under the same
    /// keys as the named DataContainer accessors.
    /// </summary>
    public abstract partial class MetadataElement
    {
        protected T GetValue<T>([CallerMemberName] string name = null)
        {
            return base.GetValue<T>(name);
        }

        protected T GetChild<T>([CallerMemberName] string name = null) where T : class, IDataContainerElement, new()
        {
            return base.GetChild<T>(name);
        }

        protected T GetChild<T>(Func<T> createDefaultValue, [CallerMemberName] string name = null) where T : class, IDataContainerElement, new()
        {
            return base.GetChild<T>(name, createDefaultValue);
        }

        protected void SetChild<T>(T child, [CallerMemberName] string name = null) where T : class, IDataContainerElement, new()
        {
            base.SetChild(child, name);
        }
    }
}
