/*
 * Defines a disposable registry that maps services, keyed by Type or Guid, to instances or
 * implementation types. It resolves services generically and raises events around disposal.
 */
using System;

namespace Renlarex.Shared.Presentation.Infrastructure
{
    public interface IServiceLocator : IDisposable
    {
        void Add(Type serviceType, object serviceInstance);

        void Add(Type serviceType, Type implementationType);

        void Add(Guid serviceGuid, object serviceInstance);

        void RemoveAt(int index);

        void Remove<T>(Type serviceType);

        void Remove(Guid serviceGuid);

        T GetService<T>();

        T GetService<T>(Guid value);

        event EventHandler Disposing;

        event EventHandler Disposed;
    }
}
