using System;
using System.Collections.Generic;
using System.Linq;

namespace Renlarex.Core.Composition
{
    /// <summary>
    ///     ServiceResolver which resolves service from registered services
    /// </summary>
    public class RegistrationServiceResolver : IServiceResolver
    {
        /// <summary>
        /// The lock is static, so writes are serialized across every resolver instance. Reads such
        /// as Contains and GetInstance do not take it.
        /// </summary>
        private static readonly object _sycLock = new object();

        private readonly IDictionary<Type, object> _serviceMap =
            new System.Collections.Generic.Dictionary<Type, object>(16);


        /// <summary>
        /// Each type maps to at most one instance, so this sequence has zero or one element.
        /// </summary>
        public System.Collections.Generic.IEnumerable<object> GetAllInstances(Type serviceType)
            => Contains(serviceType)
                ? new List<object>() {_serviceMap[serviceType]}
                : Enumerable.Empty<object>();

        /// <summary>
        /// An unregistered type gives null, not an exception.
        /// </summary>
        public object GetInstance(Type serviceType) => Contains(serviceType) ? _serviceMap[serviceType] : null;

        /// <summary>
        ///     Registers the service.
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="instance">The instance.</param>
        public void RegisterService<T>(object instance)
        {
            RegisterService(typeof (T), instance);
        }

        /// <summary>
        ///     Registers the service.
        /// </summary>
        /// <param name="serviceType">Type of the service.</param>
        /// <param name="instance">The instance.</param>
        public void RegisterService(Type serviceType, object instance)
        {
            lock (_sycLock)
            {
                // The first registration wins. A later call for the same type is ignored and does
                // not replace the instance.
                if (!Contains(serviceType))
                    _serviceMap.Add(serviceType, instance);
            }
        }

        /// <summary>
        ///     Removes a service.
        /// </summary>
        /// <param name="serviceType">Type of the service.</param>
        public void Remove(Type serviceType)
        {
            lock (_sycLock)
            {
                if (Contains(serviceType))
                    _serviceMap.Remove(serviceType);
            }
        }

        /// <summary>
        ///     Clears this instance.
        /// </summary>
        public void Clear()
        {
            lock (_sycLock)
            {
                _serviceMap.Clear();
            }
        }

        /// <summary>
        ///     Determines whether the map contains the specified key.
        /// </summary>
        /// <param name="serviceType">Type of the service.</param>
        /// <returns></returns>
        public bool Contains(Type serviceType)
        {
            // A null serviceType makes the dictionary throw ArgumentNullException.
            return _serviceMap.ContainsKey(serviceType);
        }
    }
}
