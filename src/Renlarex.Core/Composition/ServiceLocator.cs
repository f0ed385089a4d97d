#region

using System;
using System.Collections.Generic;
using System.Linq;

#endregion

namespace Renlarex.Core.Composition
{
    /// <summary>
    ///     Provides Service Location for registered services in the system.
    /// </summary>
    public class ServiceLocator : IServiceLocator, IServiceProvider
    {
        /// <summary>
        ///     Initializes a new instance of the <see cref="ServiceLocator" /> class.
        /// </summary>
        public ServiceLocator()
        {
        }

        /// <summary>
        ///     Initializes a new instance of the <see cref="ServiceLocator" /> class.
        /// </summary>
        /// <param name="resolver">The resolver.</param>
        public ServiceLocator(IServiceResolver resolver)
        {
            // The parameterless constructor leaves ServiceResolver null, so every lookup throws
            // NullReferenceException until it is assigned.
            ServiceResolver = resolver;
        }


        /// <summary>
        ///     Gets or sets the current service locator.
        /// </summary>
        /// <value>The current service locator.</value>
        public static IServiceLocator Current { get; set; }

        #region Service Resolver

        /// <summary>
        ///     Gets or sets the service resolver.
        /// </summary>
        /// <value>The service resolver.</value>
        public IServiceResolver ServiceResolver { get; set; }

        #endregion

        #region IServiceLocator Members

        /// <summary>
        ///     Gets the instance of a service.
        /// </summary>
        /// <param name="serviceType">Type of service to locate.</param>
        /// <returns>The service.</returns>
        public object GetInstance(Type serviceType)
        {
            // All lookups go through this method and return whatever the resolver returns,
            // including null for unregistered types.
            return ServiceResolver.GetInstance(serviceType);
        }

        public IEnumerable<object> GetAllInstances(Type serviceType)
        {
            return ServiceResolver.GetAllInstances(serviceType);
        }

        /// <summary>
        ///     Gets the requested service as a specific type.
        /// </summary>
        /// <typeparam name="TService">Type parameter defining which type should be resolved.</typeparam>
        /// <returns>An instance of the service.</returns>
        public TService GetInstance<TService>()
        {
            // If nothing is registered, a reference type gives null, while a value type throws on
            // unboxing the null.
            return (TService)GetInstance(typeof(TService));
        }

        public IEnumerable<TService> GetAllInstances<TService>()
        {
            // The casts run lazily while the result is enumerated, so a wrong type fails at that
            // point and not here.
            return GetAllInstances(typeof(TService)).Select(item => (TService)item);
        }

        #endregion

        #region IServiceProvider Members

        /// <summary>
        ///     Gets the instance of a service.
        /// </summary>
        /// <param name="serviceType">Type of service to locate.</param>
        /// <returns>The service.</returns>
        public object GetService(Type serviceType)
        {
            // The IServiceProvider route uses exactly the same lookup as GetInstance.
            return GetInstance(serviceType);
        }

        #endregion
    }
}
