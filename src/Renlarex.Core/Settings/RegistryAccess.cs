using System;

namespace Renlarex.Core.Settings
{
    /// <summary>
    /// Base class for registry access classes. 
    /// </summary>
    /// <remarks>This is an abstract class.</remarks>
    public abstract class RegistryAccess : IRegistryAccess
    {
        /// <summary>
        /// Defines the default value of an unnamed value
        /// </summary>
        protected const string RegDefault = "(Standard)";


        /// <summary>
        /// RemoteRegistryAccess resolves every null or empty key argument to this value. A new
        /// value takes effect on the next such call, because the resolution happens on each call
        /// rather than once in the constructor.
        /// </summary>
        private string _defaultKey;
        /// <summary>
        /// Default registry key below the default root key of this type of registry access.
        /// </summary>
        protected string DefaultKey
        {
            get { return _defaultKey; }
            // Derived classes must let Dispose(bool) tolerate repeated calls, because Dispose()
            // can be called more than once. The finalizer runs Dispose(false), and at that point
            // other managed objects may already be finalized.
            set { _defaultKey = value; }
        }

        /// <summary>
        /// The single-argument constructor leaves this as HKEY_CURRENT_USER. The base class only
        /// stores the reference and never opens, closes or disposes it.
        /// </summary>
        private Microsoft.Win32.RegistryKey _rootKey = Microsoft.Win32.Registry.CurrentUser;
        /// <summary>
        /// Root key instance of this type of registry access.
        /// </summary>
        protected Microsoft.Win32.RegistryKey RootKey
        {
            get { return _rootKey; }
            // The setter only swaps the reference. The key it replaces is not closed here.
            set { _rootKey = value; }
        }


        /// <summary>
        /// Implements <see cref="IRegistryAccess.QueryValue(string, string, object, string)"/>.
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="defaultValue"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.QueryValue(string, string, object, string)"/>
        public abstract object QueryValue(string subkey, string value, object defaultValue, string key);

        /// <summary>
        /// Implements <see cref="IRegistryAccess.QueryValue(string, string, object)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="defaultValue"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.QueryValue(string, string, object)"/>
        public abstract object QueryValue(string subkey, string value, object defaultValue);

        /// <summary>
        /// Implements <see cref="IRegistryAccess.QueryValueString(string, string, string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="defaultValue"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.QueryValueString(string, string, string, string)"/>
        public abstract string QueryValueString(string subkey, string value, string defaultValue, string key);

        /// <summary>
        /// Implements <see cref="IRegistryAccess.QueryValueString(string, string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="defaultValue"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.QueryValueString(string, string, string)"/>
        public abstract string QueryValueString(string subkey, string value, string defaultValue);

        /// <summary>
        /// Implements <see cref="IRegistryAccess.QueryValueInt32(string, string, int, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="defaultValue"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.QueryValueInt32(string, string, int, string)"/>
        public abstract int QueryValueInt32(string subkey, string value, int defaultValue, string key);

        /// <summary>
        /// Implements <see cref="IRegistryAccess.QueryValueInt32(string, string, int)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="defaultValue"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.QueryValueInt32(string, string, int)"/>
        public abstract int QueryValueInt32(string subkey, string value, int defaultValue);

        /// <summary>
        ///  Implements <see cref="IRegistryAccess.SetValue(string, string, int, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="data"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.SetValue(string, string, int, string)"/>
        public abstract void SetValue(string subkey, string value, int data, string key);

        /// <summary>
        ///  Implements <see cref="IRegistryAccess.SetValue(string, string, int)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="data"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.SetValue(string, string, int)"/>
        public abstract void SetValue(string subkey, string value, int data);

        /// <summary>
        ///  Implements <see cref="IRegistryAccess.SetValue(string, string, string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="data"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.SetValue(string, string, string, string)"/>
        public abstract void SetValue(string subkey, string value, string data, string key);

        /// <summary>
        ///  Implements <see cref="IRegistryAccess.SetValue(string, string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="data"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.SetValue(string, string, string)"/>
        public abstract void SetValue(string subkey, string value, string data);

        /// <summary>
        /// Implements <see cref="IRegistryAccess.DeleteValue(string, string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.DeleteValue(string, string, string)"/>
        public abstract void DeleteValue(string subkey, string value, string key);

        /// <summary>
        /// Implements <see cref="IRegistryAccess.DeleteValue(string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.DeleteValue(string, string)"/>
        public abstract void DeleteValue(string subkey, string value);

        /// <summary>
        /// Implements <see cref="IRegistryAccess.DeleteKey(string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="key"></param>
        /// <inheritdoc cref="IRegistryAccess.DeleteKey(string, string)"/>
        public abstract void DeleteKey(string subkey, string key);

        /// <summary>
        /// Implements <see cref="IRegistryAccess.DeleteKey(string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <inheritdoc cref="IRegistryAccess.DeleteKey(string, string)"/>
        public abstract void DeleteKey(string subkey);

        /// <summary>
        /// Implements <see cref="IRegistryAccess.EnumValue(string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.EnumValue(string, string)"/>
        public abstract string[] EnumValue(string subkey, string key);

        /// <summary>
        /// Implements <see cref="IRegistryAccess.EnumValue(string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.EnumValue(string)"/>
        public abstract string[] EnumValue(string subkey);

        /// <summary>
        /// Implements <see cref="IRegistryAccess.EnumKey(string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.EnumKey(string, string)"/>
        public abstract string[] EnumKey(string subkey, string key);

        /// <summary>
        /// Implements <see cref="IRegistryAccess.EnumKey(string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.EnumKey(string)"/>
        public abstract string[] EnumKey(string subkey);

        /// <summary>
        /// Initializes a new instance of the RegistryAccess class. 
        /// </summary>
        protected RegistryAccess(string defaultKey)
        {
            // RootKey keeps its initial value of Registry.CurrentUser with this constructor.
            _defaultKey = defaultKey;
        }

        /// <summary>
        /// Initializes a new instance of the RegistryAccess class. 
        /// <param name="rootKey"></param>
        /// <param name="defaultKey"></param>
        /// </summary>
        protected RegistryAccess(Microsoft.Win32.RegistryKey rootKey, string defaultKey)
        {
            // Both arguments are stored as given, with no null check. RemoteRegistryAccess passes
            // Registry.LocalMachine here.
            _rootKey = rootKey;
            _defaultKey = defaultKey;
        }


        /// <summary>
        /// This method must be called by all derived classes.
        /// </summary>
        /// <param name="disposing"></param>
        /// <remarks>
        /// When disposing is true, dispose all the objects this instance holds a reference to.
        /// When disposing is false, this method was called by the finializer and managed objects
        /// should not be disposed.
        /// </remarks>
        protected abstract void Dispose(bool disposing);

        /// <summary>
        /// Implements the Dispose method from the <see cref="IDisposable"/> interface.
        /// </summary>
        /// <inheritdoc cref="IDisposable.Dispose"/>
        public void Dispose()
        {
            // Dispose(true): Dispose managed and unmanaged resources. Finalizer should not be executed.
            // true indicates call from Dispose, not Finalizer so free all resources.
            Dispose(true);
            // take yourself off the finalization queue to prevent finalization.
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Finalizer.
        /// </summary>
        ~RegistryAccess()
        {
            // Dispose(false): Only dispose unmanaged resources, the managed objects can not be accessed from the finalizer.
            // false indicates call from finalizer, not Dispose, so only free unmanaged resources.
            Dispose(false);
        }

    }
}
