/*
 * Stores service instance definitions keyed by service type and instance name. Reads need no
 * secret, while Save, Remove and SetPwd take one. Save and Remove report a
 * ServiceRegistryStorageResult and accept an optional force flag that defaults to false, and
 * ValidateSignature checks a definition. The interface is IDisposable, so holders dispose of it
 * when they are done.
 */
namespace Renlarex.Core.ServerEnvironment
{
    using System;
    using System.Collections.Generic;
    using Renlarex.Core.MultiUser; 

	public interface IServiceRegistryStorage : IDisposable
	{
		ServiceInstanceDefinition GetItem(string serviceType, string instanceName);

		IEnumerable<ServiceInstanceDefinition> GetItems(string serviceType, Func<ServiceInstanceDefinition, bool> predicate);

		ServiceRegistryStorageResult Save(string serviceType, string secret, ServiceInstanceDefinition definition, bool force = false);

		ServiceRegistryStorageResult Remove(string serviceType, string instanceName, string secret, bool updateSignature, bool force = false);

		bool ValidateSignature(string serviceType, ServiceInstanceDefinition definition);

		bool SetPwd(string serviceType, string secret, string newSecret);
	}

    public enum ServiceRegistryStorageResult
    {
        Success = 0,
        ErrorConnect = 1,
        ErrorAutorisation = 2,
        ErrorUpdateSignatureFailed = 3,
        ErrorInvalidSignature = 4
    }
}
