/*
 * Every entry lives in one list of key/value pairs guarded by _lock, the key being a Type or a
 * boxed Guid. Each Add goes through Set, which drops any earlier entry with an equal key and
 * appends, so a key appears at most once and re-adding a key moves it to the end. Lookups scan
 * that list with Equals, while RemoveAt addresses it by position. Dispose raises Disposing,
 * disposes each stored value that is IDisposable, empties the list, then raises Disposed.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Renlarex.Shared.Presentation.Infrastructure
{
    /// <summary>
    /// The process-wide service container behind IServiceLocator (024 ServiceManager creates one).
    /// Services are kept by Type or by Guid in the order they were added; a service added as an
    /// implementation type is created on first request. A missing service gives the default value.
    /// </summary>
    public class ServiceLocator : IServiceLocator
    {
        private readonly List<KeyValuePair<object, object>> _services = new List<KeyValuePair<object, object>>();
        private readonly object _lock = new object();

        public event EventHandler Disposing;

        public event EventHandler Disposed;

        public void Add(Type serviceType, object serviceInstance)
        {
            Set(serviceType, serviceInstance);
        }

        public void Add(Type serviceType, Type implementationType)
        {
            Set(serviceType, implementationType);
        }

        public void Add(Guid serviceGuid, object serviceInstance)
        {
            Set(serviceGuid, serviceInstance);
        }

        public void RemoveAt(int index)
        {
            lock (_lock)
                _services.RemoveAt(index);
        }

        public void Remove<T>(Type serviceType)
        {
            Remove((object)serviceType);
        }

        public void Remove(Guid serviceGuid)
        {
            Remove((object)serviceGuid);
        }

        public T GetService<T>()
        {
            return Get<T>(typeof(T));
        }

        public T GetService<T>(Guid value)
        {
            return Get<T>(value);
        }

        public void Dispose()
        {
            Disposing?.Invoke(this, EventArgs.Empty);
            lock (_lock)
            {
                // A value still stored as an implementation Type has never been created and is not
                // disposed; lazily created instances are, because they replaced the type in the
                // list.
                foreach (var service in _services.Select(p => p.Value).OfType<IDisposable>())
                    service.Dispose();
                _services.Clear();
            }
            Disposed?.Invoke(this, EventArgs.Empty);
        }

        private void Set(object key, object value)
        {
            lock (_lock)
            {
                // Remove takes _lock again, which does not block because a monitor lock is
                // reentrant on the same thread.
                Remove(key);
                _services.Add(new KeyValuePair<object, object>(key, value));
            }
        }

        private void Remove(object key)
        {
            lock (_lock)
                _services.RemoveAll(p => p.Key.Equals(key));
        }

        private T Get<T>(object key)
        {
            lock (_lock)
            {
                // Keys match through Equals, so a boxed Guid matches any equal Guid and a Type
                // matches the same Type object.
                int index = _services.FindIndex(p => p.Key.Equals(key));
                if (index < 0)
                    return default(T);
                var implementationType = _services[index].Value as Type;
                // A caller asking for Type itself gets the stored implementation type back without
                // creating it, as with GetService<Type>(guid).
                if (implementationType != null && !(typeof(T) == typeof(Type)))
                {
                    // Created once, then kept in place of the type.
                    var instance = Activator.CreateInstance(implementationType);
                    _services[index] = new KeyValuePair<object, object>(key, instance);
                    return (T)instance;
                }
                return (T)_services[index].Value;
            }
        }
    }
}
