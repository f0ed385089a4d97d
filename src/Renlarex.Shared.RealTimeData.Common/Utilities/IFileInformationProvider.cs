/*
 * Describes file lookups keyed by partner, package and language. IsActive and Root expose provider
 * state as a bool and a string. GetItemsToPendChanges maps names to a ChangeType for an HttpMethod
 * and one resource item. The three GetFiles methods widen the scope from one item to a resource
 * type to a whole package by dropping key, then resourceName.
 */
#region Using

using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Core.Expressions;
using Renlarex.Core.Tools;
using Renlarex.Shared.Web;
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

#endregion

namespace Renlarex.Shared.RealTimeData.Common.Utilities
{
    public interface IFileInformationProvider
    {
        bool IsActive { get; }

        string Root();

        IDictionary<string, ChangeType> GetItemsToPendChanges(HttpMethod method, string resourceName, string partnerId, string packageId, string key, string language);

        IEnumerable<string> GetFilesByResourceItem(string resourceName, string partnerId, string packageId, string key, string language);

        IEnumerable<string> GetFilesByResourceType(string resourceName, string partnerId, string packageId, string language);

        IEnumerable<string> GetFilesByPackage(string partnerId, string packageId, string language);
    }
}
