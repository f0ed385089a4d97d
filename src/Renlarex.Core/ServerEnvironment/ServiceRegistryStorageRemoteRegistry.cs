namespace Renlarex.Core.ServerEnvironment
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Renlarex.Core.Settings;

    /// <summary>
    /// Remote Registry based implementation to store <see cref="ServiceInstanceDefinition"/> as signed registry objects (safe).
    /// </summary>
    public class ServiceRegistryStorageRemoteRegistry : IServiceRegistryStorage, IDisposable
    {
        #region Fields

        private readonly RemoteRegistryAccess _remoteRegistry;

        #endregion

        /// <summary>
        /// Initializes a new instance of the <see cref="ServiceRegistryStorageRemoteRegistry"/> class.
        /// </summary>
        /// <param name="serverName">Name of the server to access.</param>
        /// <param name="rootKey">The root key.</param>
        public ServiceRegistryStorageRemoteRegistry(string serverName, string rootKey)
        {
            _remoteRegistry = new RemoteRegistryAccess(rootKey, serverName);
        }

        #region IServiceRegistryStorage Members

        /// <summary>
        /// Gets the service instance definition.
        /// </summary>
        /// <param name="serviceType">Type of the service.</param>
        /// <param name="instanceName">Name of the instance.</param>
        /// <returns>ServiceInstanceDefinition.</returns>
        public ServiceInstanceDefinition GetItem(string serviceType, string instanceName)
        {
            if (string.IsNullOrWhiteSpace(serviceType))
            {
                throw new ArgumentNullException("serviceType");
            }

            if (!Exists(serviceType, instanceName))
            {
                return null;
            }

            // Only reached when the instance key exists, so every field below falls back to its
            // default individually: Name to empty, Status to -1 and Activated to 0 when the value
            // itself is missing.
            var result = new ServiceInstanceDefinition();
            var instanceKeyName = serviceType + "\\" + instanceName;

            result.Name = _remoteRegistry.QueryValueString(instanceKeyName, "Name", string.Empty);
            result.Status = _remoteRegistry.QueryValueInt32(instanceKeyName, "Status", -1);
            result.Activated = _remoteRegistry.QueryValueInt32(instanceKeyName, "Activated", 0);

            // Service settings
            string parameterKeyName = instanceKeyName + "\\Parameters";
            // A missing Parameters key yields null rather than an empty array, so the null check
            // keeps an instance without settings readable.
            string[] parameterValueNames = _remoteRegistry.EnumValue(parameterKeyName);
            if (parameterValueNames != null)
            {
                foreach (string valueName in parameterValueNames)
                {
                    result.Parameters[valueName] = _remoteRegistry.QueryValueString(parameterKeyName, valueName, string.Empty);
                }
            }

            // Service endpoints from sub key endpoints
            string endpointsKeyName = instanceKeyName + "\\Endpoints";
            // Each subkey under Endpoints is one endpoint, and the subkey name becomes the
            // endpoint name; a missing Endpoints key leaves the list empty.
            string[] endpointSubKeyNames = _remoteRegistry.EnumKey(endpointsKeyName);
            if (endpointSubKeyNames != null)
            {
                foreach (string subKeyName in endpointSubKeyNames)
                {
                    string completedKeyName = endpointsKeyName + "\\" + subKeyName;
                    var serviceEndpointDefinition = new ServiceEndpointDefinition {Name = subKeyName};
                    serviceEndpointDefinition.Address = _remoteRegistry.QueryValueString(completedKeyName, "Address", string.Empty);
                    serviceEndpointDefinition.Authentication = _remoteRegistry.QueryValueString(completedKeyName, "Authentication", string.Empty);
                    serviceEndpointDefinition.Type = _remoteRegistry.QueryValueString(completedKeyName, "Type", string.Empty);
                    serviceEndpointDefinition.Parameter = _remoteRegistry.QueryValueString(completedKeyName, "Parameter", string.Empty);

                    result.Endpoints.Add(serviceEndpointDefinition);
                }
            }

            return result;
        }

        /// <summary>
        /// Gets all service instance definitions.
        /// </summary>
        /// <param name="serviceType">Type of the service.</param>
        /// <param name="predicate">A function to test each element for a condition.</param>
        /// <returns>IEnumerable&lt;ServiceInstanceDefinition&gt;.</returns>
        public IEnumerable<ServiceInstanceDefinition> GetItems(string serviceType, Func<ServiceInstanceDefinition, bool> predicate)
        {
            if (string.IsNullOrWhiteSpace(serviceType))
            {
                throw new ArgumentNullException("serviceType");
            }

            var subKeys = _remoteRegistry.EnumKey(serviceType);
            if (subKeys == null)
            {
                return new List<ServiceInstanceDefinition>();
            }

            // Null results are always dropped, and a null predicate accepts every instance that
            // could be read.
            Func<ServiceInstanceDefinition, bool> retVal = (instance) => instance != null && (predicate == null || predicate(instance));

            // GetItem is run per subkey and ToList forces it here, so all registry reads happen
            // before returning rather than on enumeration.
            return subKeys.Select((instanceName) => GetItem(serviceType, instanceName)).Where(retVal).ToList();
        }

        /// <summary>
        /// Saves the specified service instance definition.
        /// </summary>
        /// <param name="serviceType">Type of the service.</param>
        /// <param name="definition">The service instance definition.</param>
        /// <returns>ServiceRegistryStorageResult</returns>
        public ServiceRegistryStorageResult ServiceRegistryStorageResult(string serviceType, ServiceInstanceDefinition definition)
        {
            // Saves with an empty secret and without force, so it fails unless the signature
            // accepts an empty secret.
            return Save(serviceType, string.Empty, definition, false);
        }

        /// <summary>
        /// Saves the specified service instance definition.
        /// </summary>
        /// <param name="serviceType">Type of the service.</param>
        /// <param name="secret">The secret.</param>
        /// <param name="definition">The service instance definition.</param>
        /// <param name="force">if set to <c>true</c> [force].</param>
        /// <returns>ServiceRegistryStorageResult</returns>
        public ServiceRegistryStorageResult Save(string serviceType, string secret, ServiceInstanceDefinition definition, bool force)
        {
            if (string.IsNullOrWhiteSpace(serviceType))
            {
                throw new ArgumentNullException("serviceType");
            }

            if (definition == null)
            {
                throw new ArgumentNullException("definition");
            }

            // The signature is written before any data; when it cannot be updated and force is
            // false, nothing is changed. With force the data is written even though the signature
            // update failed.
            if (!_remoteRegistry.UpdateSignature(serviceType, serviceType + "_Validation", definition.Name, definition.ToString(), secret) && !force)
            {
                return Renlarex.Core.ServerEnvironment.ServiceRegistryStorageResult.ErrorUpdateSignatureFailed;
            }
            
            // Clears the old instance key first so parameters and endpoints dropped from the
            // definition do not survive. updateSignature is false because the signature was just
            // written above.
            Remove(serviceType, definition.Name, secret, false, force);

            // Instance key layout is "serviceType\\instanceName", e.g. "Mail\\Primary", with
            // Parameters and Endpoints\\name beneath it.
            string instanceKeyName = serviceType + "\\" + definition.Name;

            // Save service instance properties
            _remoteRegistry.SetValue(instanceKeyName, "Name", definition.Name);
            _remoteRegistry.SetValue(instanceKeyName, "Status", definition.Status);
            _remoteRegistry.SetValue(instanceKeyName, "Activated", definition.Activated);

            // Save service settings
            foreach (var parameter in definition.Parameters)
            {
                _remoteRegistry.SetValue(serviceType + "\\" + definition.Name + "\\Parameters", parameter.Key, parameter.Value);
            }

            // Save service endpoints from sub key endpoints
            foreach (ServiceEndpointDefinition endpoint in definition.Endpoints)
            {
                string endpointKeyName = instanceKeyName + "\\Endpoints\\" + endpoint.Name;
                _remoteRegistry.SetValue(endpointKeyName, "Name", endpoint.Name);
                _remoteRegistry.SetValue(endpointKeyName, "Address", endpoint.Address);
                _remoteRegistry.SetValue(endpointKeyName, "Authentication", endpoint.Authentication);
                _remoteRegistry.SetValue(endpointKeyName, "Type", endpoint.Type);
                _remoteRegistry.SetValue(endpointKeyName, "Parameter", endpoint.Parameter);
            }

            return Renlarex.Core.ServerEnvironment.ServiceRegistryStorageResult.Success;
        }

        /// <summary>
        /// Sets the secret.
        /// </summary>
        /// <param name="serviceType">Type of the service.</param>
        /// <param name="newSecret">The new secret.</param>
        /// <returns><c>true</c> if operation was successful, <c>false</c> otherwise.</returns>
        public bool SetPwd(string serviceType, string newSecret)
        {
            // Uses an empty current secret, so it only succeeds where the stored protection
            // accepts an empty secret.
            return SetPwd(serviceType, string.Empty, newSecret);
        }

        /// <summary>
        /// Sets the secret.
        /// </summary>
        /// <param name="serviceType">Type of the service.</param>
        /// <param name="secret">The secret.</param>
        /// <param name="newSecret">The new secret.</param>
        /// <returns><c>true</c> if operation was successful, <c>false</c> otherwise.</returns>
        public bool SetPwd(string serviceType, string secret, string newSecret)
        {
            if (string.IsNullOrWhiteSpace(serviceType))
            {
                throw new ArgumentNullException("serviceType");
            }

            // The signatures for all instances of a service type share the value
            // "serviceType_Validation", so the secret is per service type, not per instance.
            return _remoteRegistry.ChangeProtectedValueSecret(serviceType, serviceType + "_Validation", secret, newSecret);
        }

        /// <summary>
        /// Removes the service instance definition.
        /// </summary>
        /// <param name="serviceType">Type of the service.</param>
        /// <param name="instanceName">Name of the instance.</param>
        /// <param name="force">if set to <c>true</c> [force].</param>
        /// <returns>ServiceRegistryStorageResult</returns>
        public ServiceRegistryStorageResult Remove(string serviceType, string instanceName, bool force)
        {
            // Removes with an empty secret and updates the signature, so without force it only
            // succeeds when the empty secret is accepted.
            return Remove(serviceType, instanceName, string.Empty, true, force);
        }

        /// <summary>
        /// Removes the service instance definition.
        /// </summary>
        /// <param name="serviceType">Type of the service.</param>
        /// <param name="instanceName">Name of the instance.</param>
        /// <param name="secret">The secret.</param>
        /// <param name="updateSignature">if set to <c>true</c> [update signature].</param>
        /// <param name="force">if set to <c>true</c> [force].</param>
        /// <returns>ServiceRegistryStorageResult</returns>
        public ServiceRegistryStorageResult Remove(string serviceType, string instanceName, string secret, bool updateSignature, bool force)
        {
            if (string.IsNullOrWhiteSpace(serviceType))
            {
                throw new ArgumentNullException("serviceType");
            }

            if (updateSignature)
            {
                _remoteRegistry.verifySignature(serviceType, serviceType + "_Validation", instanceName);

                // A failed signature deletion aborts removal unless force is set; with force the
                // key is deleted anyway.
                if (!_remoteRegistry.DeleteSignature(serviceType, serviceType + "_Validation", instanceName, secret) && !force)
                {
                    return Renlarex.Core.ServerEnvironment.ServiceRegistryStorageResult.ErrorAutorisation;
                }
            }

            // Deletes the instance key with its Parameters and Endpoints subkeys.
            _remoteRegistry.DeleteKey(serviceType + "\\" + instanceName);
            return Renlarex.Core.ServerEnvironment.ServiceRegistryStorageResult.Success;
        }

        #endregion

        private bool Exists(string serviceType, string instanceName)
        {
            if (string.IsNullOrWhiteSpace(serviceType))
            {
                throw new ArgumentNullException("serviceType");
            }

            var subKeys = _remoteRegistry.EnumKey(serviceType);
            if (subKeys == null)
            {
                return false;
            }

            // Matching ignores case, as registry key names do. A null instanceName throws here.
            return subKeys.Any((item) => instanceName.Equals(item, StringComparison.CurrentCultureIgnoreCase));
        }

        /// <summary>
        /// Test service instance definition against its signature.
        /// </summary>
        /// <param name="serviceType">Type of service.</param>
        /// <param name="definition">Service instance definition.</param>
        /// <returns><c>true</c> if signature matches service instance definition properties, <c>false</c> if signature is invalid.</returns>
        public virtual bool ValidateSignature(string serviceType, ServiceInstanceDefinition definition)
        {
            // Compares the stored signature against definition.ToString(), so any field that
            // ToString includes must match what was signed on Save.
            return _remoteRegistry.ValidateSignature(serviceType, serviceType + "_Validation", definition.Name, definition.ToString());
        }

        #region IDisposable Members

        /// <summary>
        /// Dispose
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        #endregion

        /// <summary>
        /// Dispose
        /// </summary>
        /// <param name="disposing"></param>
        private void Dispose(bool disposing)
        {
            // Always true after construction since the field is readonly and set in the
            // constructor; disposing twice disposes the access object twice.
            if (_remoteRegistry != null) {
                _remoteRegistry.Dispose();
            }
        }
    }
}
