using System;
using System.Collections.Generic;
using JetBrains.Annotations;

namespace Renlarex.Core.Composition
{
	/// <summary>
	/// Implementations of this interface resolve service instances by their type.
	/// </summary>
	public interface IServiceResolver
	{
        /// <summary>
        /// Retrieve the instance of the requested type.
        /// <param name="serviceType">Type of object requested.</param>
        /// </summary>
        System.Object GetInstance(Type serviceType);

        /// <summary>
        /// Resolve all instances of the requested type
        /// <param name="serviceType">Type of object requested.</param>
        /// </summary>
        IEnumerable<object> GetAllInstances(Type serviceType);
    }
}
