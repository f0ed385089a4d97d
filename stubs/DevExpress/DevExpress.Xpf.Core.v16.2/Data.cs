// Stand-in for DevExpress.Data (DevExpress 16.2 data layer): the server-mode list contracts
// (IListServer, IAsyncListServer and their descriptors, group infos and event arguments), summary
// types, the async proxy helpers and DefaultBoolean. The contracts are implemented by the program;
// nothing here calls them.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Threading;
using DevExpress.Data.Filtering;

namespace DevExpress.Utils
{
    /// <summary>
    /// Only True and False here; the library's DefaultBoolean also has Default.
    /// </summary>
    public enum DefaultBoolean
    { True, False }
}

namespace DevExpress.Data
{
    public enum SummaryItemType
    {
        Sum, Min, Max, Count, Average, Custom, None
    }

    /// <summary>
    /// No Descending member here, unlike the library's ColumnSortOrder.
    /// </summary>
    public enum ColumnSortOrder
    { None, Ascending }

    public class ServerModeOrderDescriptor
    {
        public ServerModeOrderDescriptor(CriteriaOperator sortExpression, bool isDesc)
        {
            SortExpression = sortExpression;
            IsDesc = isDesc;
        }

        public CriteriaOperator SortExpression { get; private set; }
        public bool IsDesc { get; private set; }
    }

    public class ServerModeSummaryDescriptor
    {
        public ServerModeSummaryDescriptor(CriteriaOperator summaryExpression, Aggregate summaryType)
        {
            SummaryExpression = summaryExpression;
            SummaryType = summaryType;
        }

        public CriteriaOperator SummaryExpression { get; private set; }
        public Aggregate SummaryType { get; private set; }
    }

    /// <summary>
    /// Empty here; the library's class carries the group's level, group value and child row count.
    /// </summary>
    public class ListSourceGroupInfo
    {
    }

    public class ServerModeExceptionThrownEventArgs : EventArgs
    {
        public ServerModeExceptionThrownEventArgs(Exception exception) { Exception = exception; }
        public Exception Exception { get; private set; }
    }

    public class ServerModeInconsistencyDetectedEventArgs : EventArgs
    {
        public bool Handled { get; set; }
    }

    public interface IListServer : IList
    {
        void Apply(CriteriaOperator filterCriteria, ICollection<ServerModeOrderDescriptor> sortInfo, int groupCount,
            ICollection<ServerModeSummaryDescriptor> groupSummaryInfo, ICollection<ServerModeSummaryDescriptor> totalSummaryInfo);
        List<ListSourceGroupInfo> GetGroupInfo(ListSourceGroupInfo parentGroup);
        object[] GetUniqueColumnValues(CriteriaOperator expression, int maxCount, CriteriaOperator filterExpression, bool ignoreAppliedFilter);
        List<object> GetTotalSummary();
        object GetRowKey(int index);
        int GetRowIndexByKey(object key);
        int FindIncremental(CriteriaOperator expression, string value, int startIndex, bool searchUp, bool ignoreStartRow, bool allowLoop);
        int LocateByValue(CriteriaOperator expression, object value, int startIndex, bool searchUp);
        int LocateByExpression(CriteriaOperator expression, int startIndex, bool searchUp);
        IList GetAllFilteredAndSortedRows();
        bool PrefetchRows(ListSourceGroupInfo[] groupsToPrefetch, CancellationToken cancellationToken);
        void Refresh();
        event EventHandler<ServerModeInconsistencyDetectedEventArgs> InconsistencyDetected;
        event EventHandler<ServerModeExceptionThrownEventArgs> ExceptionThrown;
    }

    public class CustomSummaryEventArgs : EventArgs
    {
        public bool IsTotalSummary { get; set; }

        public object Item { get; set; }
        public object TotalValue { get; set; }
        public CustomSummaryProcess SummaryProcess { get; set; }
    }

    public enum CustomSummaryProcess
    { Start, Calculate, Finalize }
}
