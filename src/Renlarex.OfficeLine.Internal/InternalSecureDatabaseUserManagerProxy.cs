/*
 * Two implementations of ISecureDatabaseUserManager hand out database login credentials. The proxy
 * asks a credential service, taken from an instance factory, for credentials and keeps them in
 * SecureDatabaseUserCache, keyed by user name and database name. Each cache entry keeps its
 * password in a SecureCredential until disposed, and the proxy rethrows any failure as a
 * DatabaseUserManagerProxyException. The registry variant keeps no state and forwards most calls
 * to the protected method provider, using DatasourceKeyProvider when it drops the default user.
 * Most public methods check the calling assembly before doing any work, and disposing the proxy
 * disposes its cache and every entry in it.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Security.Permissions;
using Renlarex.Core.Security;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Contracts;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.DBSecurity;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Internal
{
	/// <summary>
	/// One cached credential plus the user and database names that FindSecret matches against; the
	/// item owns its SecureCredential and releases it on Dispose.
	/// </summary>
	[DebuggerStepThrough(), DebuggerNonUserCode()]
	public sealed class SecureDatabaseUserCacheItem : IDisposable
	{
		private SecureCredential _secret;
		private bool _disposed;
		private string _databaseName;
		private string _userName;
		internal SecureDatabaseUserCacheItem(string userName, string databaseName, NamePasswordCredential secret)
		{
			_disposed = false;
			_userName = (userName);
			_databaseName = (databaseName);
			_secret = new SecureCredential(secret);
		}
		private void DisposeManaged()
		{
			// The _disposed flag makes a second Dispose a no-op, so the SecureCredential is
			// released only once.
			if (!_disposed)
			{
				if (_secret != null)
				{
					_secret.Dispose();
				}
				_disposed = true;
			}
		}
		internal string DatabaseName
		{
			get
			{
				return _databaseName;
			}
		}
		internal string UserName
		{
			get
			{
				return _userName;
			}
		}
		/// <summary>
		/// Builds a new NamePasswordCredential from the stored name and the unwrapped password on
		/// every call.
		/// </summary>
		internal NamePasswordCredential GetSecret()
		{
			return new NamePasswordCredential(_secret.Name, _secret.Password.Unwrap());
		}
		protected void Dispose(bool disposing)
		{
			if (disposing)
			{
				DisposeManaged();
			}
		}
		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}
	}
	/// <summary>
	/// A list of cache items guarded by Monitor on the list itself. Add and FindSecret wait up to
	/// _synchronizationWaitTime for the lock and raise an OfficeLineException with code 1000 if
	/// they time out. Add does not look for an existing pair, so if the same user and database are
	/// added twice, FindSecret keeps returning the first entry.
	/// </summary>
	[DebuggerStepThrough(), DebuggerNonUserCode()]
	public sealed class SecureDatabaseUserCache : IDisposable
	{
		/// <summary>
		/// Milliseconds, as Monitor.TryEnter reads an int timeout: a 3 second wait.
		/// </summary>
		private const int _synchronizationWaitTime = 3000;
		private List<SecureDatabaseUserCacheItem> _cacheItems;
		private bool _disposed;
		private void DisposeCacheItems()
		{
			if (_cacheItems != null)
			{
				foreach (var item in _cacheItems)
				{
					if (item != null)
					{
						item.Dispose();
					}
				}
				_cacheItems.Clear();
			}
		}
		internal SecureDatabaseUserCache()
		{
			_cacheItems = new List<SecureDatabaseUserCacheItem>();
			_disposed = false;
		}
		/// <summary>
		/// After this _cacheItems is null, so a later Add or FindSecret passes null to
		/// Monitor.TryEnter, which throws ArgumentNullException.
		/// </summary>
		private void DisposeManaged()
		{
			if (!_disposed)
			{
				DisposeCacheItems();
				_cacheItems = null;
				_disposed = true;
			}
		}
		internal void Add(string userName, string databaseName, NamePasswordCredential secret)
		{
			if (System.Threading.Monitor.TryEnter(_cacheItems, _synchronizationWaitTime))
			{
				try
				{
					_cacheItems.Add(new SecureDatabaseUserCacheItem(userName, databaseName, secret));
				}
				finally
				{
					System.Threading.Monitor.Exit(_cacheItems);
				}
			}
			else
			{
				throw SecurityExceptionManager.GetSynchronizationWaitTimeoutException("SecureDatabaseUserCache.Add");
			}
		}
		internal NamePasswordCredential FindSecret(string userName, string databaseName)
		{
			if (System.Threading.Monitor.TryEnter(_cacheItems, _synchronizationWaitTime))
			{
				try
				{
					SecureDatabaseUserCacheItem findItem = null;
					foreach (SecureDatabaseUserCacheItem item in _cacheItems)
					{
						// String == compares ordinally and is case-sensitive, so "admin" never
						// matches an entry stored as "Admin".
						if (item.UserName == userName && item.DatabaseName == databaseName)
						{
							findItem = item;
							break;
						}
					}
					// Null means a cache miss; the proxy's callers react to it by going to the
					// credential service.
					return findItem == null ? null : findItem.GetSecret();
				}
				finally
				{
					System.Threading.Monitor.Exit(_cacheItems);
				}
			}
			else
			{
				throw SecurityExceptionManager.GetSynchronizationWaitTimeoutException("SecureDatabaseUserCache.FindSecret");
			}
		}
		/// <summary>
		/// DisposeCacheItems tolerates a null list, so Reset also runs after Dispose and leaves a
		/// fresh empty list, although _disposed stays true.
		/// </summary>
		internal void Reset()
		{
			DisposeCacheItems();
			_cacheItems = new List<SecureDatabaseUserCacheItem>();
		}
		protected void Dispose(bool disposing)
		{
			if (disposing)
			{
				DisposeManaged();
			}
		}
		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}
	}
	[DebuggerStepThrough(), DebuggerNonUserCode()]
	public sealed class SecureDatabaseUserManagerProxy : ISecureDatabaseUserManager
	{
		private const string DefaultUserName = "DEFAULTUSER";
		private const string AdminUserName = "Admin";
		private const string NtUserSign = "";
		private bool _disposed;
		/// <summary>
		/// Each GetInstance call yields the credential service that is queried on a cache miss.
		/// </summary>
		private InstanceFactory<IDatabaseUserCredentialService> _factory;
		private SecureDatabaseUserCache _secretCache;
		/// <summary>
		/// Any failure while creating the factory or the cache reaches the caller as a
		/// DatabaseUserManagerProxyException, not as the original exception.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal SecureDatabaseUserManagerProxy()
		{
			ProtectedMethodProvider.CheckInternalCall(System.Reflection.Assembly.GetCallingAssembly(), 13);
			try
			{
				_disposed = false;
				_factory = ApplicationManagementServiceFactory.DatabaseCredentialsService();
				_secretCache = new SecureDatabaseUserCache();
			}
			catch (Exception ex)
			{
				throw OfficeLine.Internal.SecurityExceptionManager.GetDatabaseUserManagerProxyError(ex);
			}
		}
		private void DisposeManaged()
		{
			if (!_disposed)
			{
				if (_secretCache != null)
				{
					_secretCache.Dispose();
				}
				_disposed = true;
			}
		}
		/// <summary>
		/// Looks up the cache first and only asks the service on a miss: the first call for
		/// database "DB1" fetches the "Admin" credentials, copies LoginName and LoginPassword into
		/// a new credential, caches it and returns it, and a second call for "DB1" returns the
		/// cached one. Lock timeouts and service errors are all rethrown as proxy errors.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public NamePasswordCredential HandleGlobalDeviceCredential(NamePasswordCredential credential, string databaseName)
		{
			Protection.CheckIfAssemblyIsUnauthorized(System.Reflection.Assembly.GetCallingAssembly(), 7);
			try
			{
				var result = _secretCache.FindSecret(AdminUserName, databaseName);
				if ((result != null))
				{
					return result;
				}
				else
				{
					DatabaseUserCredentials admin = null;
					var service = _factory.GetInstance();
					admin = service.GetDatabaseUserCredentials(AdminUserName, databaseName);
					result = new NamePasswordCredential(admin.LoginName, admin.LoginPassword);
					_secretCache.Add(AdminUserName, databaseName, result);
					return result;
				}
			}
			catch (Exception ex)
			{
				throw OfficeLine.Internal.SecurityExceptionManager.GetDatabaseUserManagerProxyError(ex);
			}
		}
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public NamePasswordCredential GetInternalUserCredential(IGenericDevice device, NamePasswordCredential sourceCredential)
		{
			throw SecurityExceptionManager.GetDatabaseUserManagerProxyError(new NotImplementedException("SecureDatabaseUserManagerProxy.GetInternalUserCredential"));
		}
		/// <summary>
		/// Shares the cache key ("Admin", database name) with HandleGlobalDeviceCredential, so a
		/// credential fetched by either method is served from the cache to the other.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public NamePasswordCredential GetMainDeviceAdminCredential(IDataSourceSettings sourceConfiguration)
		{
			Protection.CheckIfAssemblyIsUnauthorized(System.Reflection.Assembly.GetCallingAssembly(), 9);
			try
			{
				var result = _secretCache.FindSecret(AdminUserName, sourceConfiguration.DatabaseName);
				if ((result != null))
				{
					return result;
				}
				else
				{
					DatabaseUserCredentials admin = null;
					var service = _factory.GetInstance();
					admin = service.GetDatabaseUserCredentials(AdminUserName, sourceConfiguration.DatabaseName);
					result = new NamePasswordCredential(admin.LoginName, admin.LoginPassword);
					_secretCache.Add(AdminUserName, sourceConfiguration.DatabaseName, result);
					return result;
				}
			}
			catch (Exception ex)
			{
				throw OfficeLine.Internal.SecurityExceptionManager.GetDatabaseUserManagerProxyError(ex);
			}
		}
		/// <summary>
		/// The cast sits outside any try, so settings that are not IDataSourceSettings raise
		/// InvalidCastException unwrapped; the overload then runs its own caller check, in which
		/// this assembly is the caller.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public NamePasswordCredential GetMainDeviceAdminCredential(IGenericConnection currentConnection)
		{
			Protection.CheckIfAssemblyIsUnauthorized(System.Reflection.Assembly.GetCallingAssembly(), 8);
			return GetMainDeviceAdminCredential((IDataSourceSettings)currentConnection.Device.SourceConfiguration);
		}
		/// <summary>
		/// Both the cache lookup and the service query use NtUserSign together with databaseName.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public NamePasswordCredential GetDatabaseUserCredential(string userName, string databaseName)
		{
			Protection.CheckIfAssemblyIsUnauthorized(System.Reflection.Assembly.GetCallingAssembly(), 10);
			try
			{
				var result = _secretCache.FindSecret(NtUserSign, databaseName);
				if ((result != null))
				{
					return result;
				}
				else
				{
					DatabaseUserCredentials credentials = null;
					var service = _factory.GetInstance();
					credentials = service.GetDatabaseUserCredentials(NtUserSign, databaseName);
					result = new NamePasswordCredential(credentials.LoginName, credentials.LoginPassword);
					_secretCache.Add(NtUserSign, databaseName, result);
					return result;
				}
			}
			catch (Exception ex)
			{
				throw OfficeLine.Internal.SecurityExceptionManager.GetDatabaseUserManagerProxyError(ex);
			}
		}
		/// <summary>
		/// The public key token check sits inside the try, so a failed check is also rethrown as a
		/// proxy error. The default user credential comes from the protected method provider's
		/// cache, keyed by data source name.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public NamePasswordCredential GetDefaultUserCredential(string datasourceName)
		{
			try
			{
				Protection.CheckPublicKeyToken(System.Reflection.Assembly.GetCallingAssembly());
				return ProtectionServiceFactory.Instance.GetProtectedMethodProvider().GetDefaultUserCredentialFromCache(System.Reflection.Assembly.GetCallingAssembly(), datasourceName);
			}
			catch (Exception ex)
			{
				throw OfficeLine.Internal.SecurityExceptionManager.GetDatabaseUserManagerProxyError(ex);
			}
		}
		/// <summary>
		/// The order matters: the existing default user is dropped first, which also clears the
		/// cached credential, and its result is ignored. The user is then created through the
		/// instance proxy. Only on success are the DEFAULTUSER credentials fetched and saved into
		/// the protected cache, keyed by the data source Name, while the database calls use
		/// DatabaseName. The inner DropDefaultUser runs its own caller check, in which this
		/// assembly is the caller.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public bool TryCreateDefaultUser(IGenericDevice device, Func<IGenericDevice> getElevatedDevice)
		{
			Protection.CheckPublicKeyToken(System.Reflection.Assembly.GetCallingAssembly());
			try
			{
				DropDefaultUser(device, getElevatedDevice);

				var result = DatabaseUserServiceFactory.CreateInstanceProxy().TryCreateDefaultUser(device.SourceConfiguration.DatabaseName, string.Empty);
				if ((result))
				{
					var service = _factory.GetInstance();
					var credentials = service.GetDatabaseUserCredentials(DefaultUserName, device.SourceConfiguration.DatabaseName);
					var protection = ProtectionServiceFactory.Instance.GetProtectedMethodProvider();
					protection.DeleteDefaultUserCredentialCache(device.SourceConfiguration.Name);
					// GetCallingAssembly is evaluated here, so the save is attributed to the
					// assembly that called TryCreateDefaultUser.
					return protection.TrySaveDefaultUserCredentialIntoCache(System.Reflection.Assembly.GetCallingAssembly(), new NamePasswordCredential(credentials.LoginName, credentials.LoginPassword), device.SourceConfiguration.Name);
				}
				else
				{
					return result;
				}
			}
			catch (Exception ex)
			{
				throw OfficeLine.Internal.SecurityExceptionManager.GetDatabaseUserManagerProxyError(ex);
			}
		}
		/// <summary>
		/// The cached default credential is deleted before the drop, so it is gone even if
		/// TryDropDefaultUser fails or throws.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public bool DropDefaultUser(IGenericDevice device, Func<IGenericDevice> getElevatedDevice)
		{
			Protection.CheckIfAssemblyIsUnauthorized(System.Reflection.Assembly.GetCallingAssembly(), 11);
			try
			{
				ProtectionServiceFactory.Instance.GetProtectedMethodProvider().DeleteDefaultUserCredentialCache(device.SourceConfiguration.Name);
				return DatabaseUserServiceFactory.CreateInstanceProxy().TryDropDefaultUser(device.SourceConfiguration.DatabaseName);
			}
			catch (Exception ex)
			{
				throw OfficeLine.Internal.SecurityExceptionManager.GetDatabaseUserManagerProxyError(ex);
			}
		}
		/// <summary>
		/// Only clears the proxy's own cache, so every later lookup goes back to the credential
		/// service; no caller check runs here.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public void ResetCache()
		{
			if ((_secretCache != null))
			{
				_secretCache.Reset();
			}
		}
		protected void Dispose(bool disposing)
		{
			if (disposing)
			{
				DisposeManaged();
			}
		}
		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}
	}
	/// <summary>
	/// Keeps no state. Most methods check the caller's public key token and forward to the
	/// protected method provider along with the calling assembly. Unlike the proxy, this class does
	/// not rewrap exceptions.
	/// </summary>
	[DebuggerStepThrough(), DebuggerNonUserCode()]
	public sealed class SecureDatabaseUserManagerRegistry : ISecureDatabaseUserManager
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal SecureDatabaseUserManagerRegistry()
		{
			ProtectedMethodProvider.CheckInternalCall(System.Reflection.Assembly.GetCallingAssembly(), 14);
		}
		private void DisposeManaged()
		{
		}
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public NamePasswordCredential HandleGlobalDeviceCredential(NamePasswordCredential credential, string databaseName)
		{
			Protection.CheckPublicKeyToken(System.Reflection.Assembly.GetCallingAssembly());
			return ProtectionServiceFactory.Instance.GetProtectedMethodProvider().HandleGlobalDeviceCredential(System.Reflection.Assembly.GetCallingAssembly(), credential);
		}
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public NamePasswordCredential GetInternalUserCredential(IGenericDevice device, NamePasswordCredential sourceCredential)
		{
			Protection.CheckPublicKeyToken(System.Reflection.Assembly.GetCallingAssembly());
			return ProtectionServiceFactory.Instance.GetProtectedMethodProvider().GetInternalUserCredential(System.Reflection.Assembly.GetCallingAssembly(), device, sourceCredential);
		}
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public NamePasswordCredential GetMainDeviceAdminCredential(IDataSourceSettings sourceConfiguration)
		{
            return null;
		}
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public NamePasswordCredential GetMainDeviceAdminCredential(IGenericConnection currentConnection)
		{
			Protection.CheckPublicKeyToken(System.Reflection.Assembly.GetCallingAssembly());
			return ProtectionServiceFactory.Instance.GetProtectedMethodProvider().GetMainDeviceAdminCredential(System.Reflection.Assembly.GetCallingAssembly(), currentConnection);
		}
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public NamePasswordCredential GetDatabaseUserCredential(string userName, string databaseName)
		{
			throw new NotImplementedException("SecureDatabaseUserManagerRegistry.GetDatabaseUserCredential");
		}
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public NamePasswordCredential GetDefaultUserCredential(string datasourceName)
		{
			Protection.CheckPublicKeyToken(System.Reflection.Assembly.GetCallingAssembly());
			return ProtectionServiceFactory.Instance.GetProtectedMethodProvider().GetDefaultUserCredential(System.Reflection.Assembly.GetCallingAssembly(), datasourceName);
		}
		/// <summary>
		/// New default user credentials are created before any database change. The existing user
		/// is dropped with its result ignored, and the user is then created with the new password
		/// through a service built from the device and the elevated device factory.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public bool TryCreateDefaultUser(IGenericDevice device, Func<IGenericDevice> getElevatedDevice)
		{
			Protection.CheckPublicKeyToken(System.Reflection.Assembly.GetCallingAssembly());
			var credential = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().CreateDefaultUserCredentials(System.Reflection.Assembly.GetCallingAssembly(), device);
			var databaseUserService = DatabaseUserServiceFactory.CreateInstance(device, getElevatedDevice);
			databaseUserService.TryDropDefaultUser(device.SourceConfiguration.DatabaseName);
			return databaseUserService.TryCreateDefaultUser(device.SourceConfiguration.DatabaseName, credential.Password);
		}

		/// <summary>
		/// Deletes the datasource key stored under the data source Name through
		/// DatasourceKeyProvider, which checks its caller, here this assembly, and only then drops
		/// the database user by DatabaseName.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public bool DropDefaultUser(IGenericDevice device, Func<IGenericDevice> getElevatedDevice)
		{
			Protection.CheckPublicKeyToken(System.Reflection.Assembly.GetCallingAssembly());
			var databaseUserService = DatabaseUserServiceFactory.CreateInstance(device, getElevatedDevice);
			DatasourceKeyProvider.Delete(device.SourceConfiguration.Name);
			return databaseUserService.TryDropDefaultUser(device.SourceConfiguration.DatabaseName);
		}
		/// <summary>
		/// This class holds no cache, so there is nothing to reset.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining), EnvironmentPermission(System.Security.Permissions.SecurityAction.LinkDemand, Unrestricted = true)]
		public void ResetCache()
		{
		}
		protected void Dispose(bool disposing)
		{
			if (disposing)
			{
				DisposeManaged();
			}
		}
		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}
	}
}
