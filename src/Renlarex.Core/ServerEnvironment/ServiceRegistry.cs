/*
 * Wraps an IServiceRegistryStorage and changes the infrastructure password for every known service
 * type through it. The registry owns the storage and disposes it in Dispose.
 */
using Renlarex.Core.Properties;
using System;
using System.Collections.Generic;

namespace Renlarex.Core.ServerEnvironment
{

    public class ServiceRegistry : IDisposable
    {
        IServiceRegistryStorage _storage;


       
        /// <summary>
        /// Serviceregister ,das von einem anderen Server (Registry key remote ) gelesen wird .Der andere Registry 
        /// muss in dieser Umgebung vorhanden sein .
        /// </summary>
        /// <param name="serverName"></param>
        /// Der andere zu referenzierende Server (Registry)
        /// <param name="rootKey"></param>
        /// Der Serviceregistry Name auf dem Server
        public static ServiceRegistry RemoteRegistry( string serverName, string rootKey)
        {
            // Builds a registry backed by the remote-registry storage for the given server and
            // root key.
            return new ServiceRegistry(new ServiceRegistryStorageRemoteRegistry(serverName, rootKey));
        }


        /// <summary>
        /// A null storage throws ArgumentNullException.
        /// </summary>
        public ServiceRegistry(IServiceRegistryStorage storage)
        {
            if (storage == null)
            {
                throw new ArgumentNullException("storage");
            }

            _storage = storage;
           
        }


        /// <summary>
        /// Null passwords become empty strings. The change is tried for every type, even after one
        /// fails. errorText is always set, even on success. For example, if only "Identity Server"
        /// fails, the result is false and the list holds "- Identity Server".
        /// </summary>
        public bool SetInfrastructurePassword(string oldPassword, string newPassword, ref string errorText)
        {
            bool retValue = true;
            var errServices = new List<string>();

            if (oldPassword == null)
            {
                oldPassword = string.Empty;
            }
            if (newPassword == null)
            {
                newPassword = string.Empty;
            }

            foreach (var serviceTypeName in KnownServiceTypeNames._ServiceTypeNames)
            {
                if (!_storage.SetPwd(serviceTypeName, oldPassword, newPassword))
                {
                    errServices.Add("- " + serviceTypeName);
                    retValue = false;
                }
            }

            errorText = String.Format(Properties.Resources.ErrorSetInfrastructurePassword, String.Join(Environment.NewLine, errServices.ToArray()));
            return retValue;
        }

        #region IDisposable Members

        bool _isDisposed;

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// _isDisposed is set only when disposing is true, so a repeated Dispose() call does not
        /// dispose the storage again.
        /// </summary>
        private void Dispose(bool disposing)
        {
            if (!_isDisposed)
            {
                if (disposing)
                {
                    // entsorge hier verwaltete Ressourcen
                    if (_storage != null)
                    {
                        _storage.Dispose();
                    }

                    _isDisposed = true;
                }
            }
        }

        #endregion
    }
}
