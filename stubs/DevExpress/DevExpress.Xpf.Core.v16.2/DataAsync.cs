// Stand-in for DevExpress.Data.Async, DevExpress.Data.Async.Helpers and DevExpress.Data.Linq.Helpers
// (DevExpress 16.2 asynchronous server mode): the async list core with its callbacks, the proxy that
// makes it a data-controller list, the thread-safe row proxies, the "not loaded" row marker and the
// type-info helpers. No rows are fetched here: the async core keeps its callbacks and holds no rows.
using System;
using System.Collections;
using System.ComponentModel;
using System.Threading;

namespace DevExpress.Data
{
    /// <summary>Marks a row that the async server mode has not loaded yet.</summary>
    public class NotLoadedObject
    {
    }

    public class AsyncListDataControllerHelper
    {
    }

    public interface IAsyncListServer
    {
    }
}

namespace DevExpress.Data.Async
{
    public class ListServerGetOrFreeEventArgs : EventArgs
    {
        public object ListServerSource { get; set; }
    }

    public class GetTypeInfoEventArgs : EventArgs
    {
        public object ListServerSource { get; set; }
        public object TypeInfo { get; set; }
    }

    public class GetPropertyDescriptorsEventArgs : EventArgs
    {
        public object TypeInfo { get; set; }
        public PropertyDescriptorCollection PropertyDescriptors { get; set; }
    }

    public class GetWorkerThreadRowInfoEventArgs : EventArgs
    {
        public object TypeInfo { get; set; }
        public object WorkerThreadRow { get; set; }
        public object RowInfo { get; set; }
    }

    public class GetUIThreadRowEventArgs : EventArgs
    {
        public object TypeInfo { get; set; }
        public object RowInfo { get; set; }
        public object UIThreadRow { get; set; }
    }

    public static class CommandQueue
    {
        public static bool ForceThrottleInconsistency { get; set; }
    }

    /// <summary>The asynchronous list; it keeps the callbacks that supply the list server and its rows.</summary>
    public class AsyncListServerCore : IAsyncListServer
    {
        public AsyncListServerCore(SynchronizationContext context)
        {
            Context = context;
        }

        public SynchronizationContext Context { get; private set; }
        public EventHandler<ListServerGetOrFreeEventArgs> ListServerGet { get; set; }
        public EventHandler<ListServerGetOrFreeEventArgs> ListServerFree { get; set; }
        public EventHandler<GetTypeInfoEventArgs> GetTypeInfo { get; set; }
        public EventHandler<GetPropertyDescriptorsEventArgs> GetPropertyDescriptors { get; set; }
        public EventHandler<GetWorkerThreadRowInfoEventArgs> GetWorkerThreadRowInfo { get; set; }
        public EventHandler<GetUIThreadRowEventArgs> GetUIThreadRow { get; set; }
    }
}

namespace DevExpress.Data.Async.Helpers
{
    /// <summary>A list over an asynchronous list server for the data controller; it holds no rows here.</summary>
    public class AsyncListServer2DatacontrollerProxy : ArrayList
    {
        public AsyncListServer2DatacontrollerProxy(IAsyncListServer server)
        {
            Server = server;
        }

        public IAsyncListServer Server { get; private set; }
    }

    public class ReadonlyThreadSafeProxyForObjectFromAnotherThread
    {
        private readonly object _originalRow;

        public ReadonlyThreadSafeProxyForObjectFromAnotherThread(object originalRow)
        {
            _originalRow = originalRow;
        }

        /// <summary>The row behind a proxy; any other object is returned as is.</summary>
        public static object ExtractOriginalRow(object row)
        {
            var proxy = row as ReadonlyThreadSafeProxyForObjectFromAnotherThread;
            return proxy != null ? proxy._originalRow : row;
        }
    }
}

namespace DevExpress.Data.Linq.Helpers
{
    public abstract class TypeInfoBase
    {
        public abstract PropertyDescriptorCollection UIDescriptors { get; }
        public abstract object GetWorkerThreadRowInfo(object workerThreadRow);
        public abstract object GetUIThreadRow(object rowInfo);
    }

    /// <summary>Type info over the list's item properties; rows cross threads unchanged here.</summary>
    public class TypeInfoThreadSafe : TypeInfoBase
    {
        private readonly PropertyDescriptorCollection _descriptors;

        public TypeInfoThreadSafe(PropertyDescriptorCollection descriptors)
        {
            _descriptors = descriptors;
        }

        public override PropertyDescriptorCollection UIDescriptors { get { return _descriptors; } }
        public override object GetWorkerThreadRowInfo(object workerThreadRow) { return workerThreadRow; }
        public override object GetUIThreadRow(object rowInfo) { return rowInfo; }
    }
}
