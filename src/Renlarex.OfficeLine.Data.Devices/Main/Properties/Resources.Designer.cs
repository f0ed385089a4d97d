namespace Renlarex.OfficeLine.Data.Devices.Main.Properties {
    using System.Globalization;

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Renlarex.Shared.Tools.VsResourceGenerator.SageResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal sealed class Resources {
        
        private static global::Renlarex.Core.Resources.ResourceManagerFactory _factory;

        internal Resources() {
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return _resourceCulture;
            }
            set {
                _resourceCulture = value;
            }
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::Renlarex.Core.Resources.ResourceManagerFactory ResourceManagerFactory {
            get {
                if ((_factory == null)) {
                    _factory = new Renlarex.Core.Resources.ResourceManagerFactory("Renlarex.OfficeLine.Data.Devices.Main.Properties.Resources", typeof(Resources).Assembly);
                }
                return _factory;
            }
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                return ResourceManagerFactory.GetResourceManager(_resourceCulture);
            }
        }
        
        internal static string DatabaseLockedError {
            get {
                return ResourceManager.GetString("DatabaseLockedError", _resourceCulture);
            }
        }
        
        internal static string DatabaseNewSysUserError {
            get {
                return ResourceManager.GetString("DatabaseNewSysUserError", _resourceCulture);
            }
        }
        
        internal static string DatabaseOpenCurrUserError {
            get {
                return ResourceManager.GetString("DatabaseOpenCurrUserError", _resourceCulture);
            }
        }
        
        internal static string DatabaseOpenError {
            get {
                return ResourceManager.GetString("DatabaseOpenError", _resourceCulture);
            }
        }
        
        internal static string DatabaseOpenIntegratedLoginError {
            get {
                return ResourceManager.GetString("DatabaseOpenIntegratedLoginError", _resourceCulture);
            }
        }
        
        internal static string DatabaseOpenInvalidSysAdminCredentialsError {
            get {
                return ResourceManager.GetString("DatabaseOpenInvalidSysAdminCredentialsError", _resourceCulture);
            }
        }
        
        internal static string DatabaseOpenMissingSettingsError {
            get {
                return ResourceManager.GetString("DatabaseOpenMissingSettingsError", _resourceCulture);
            }
        }
        
        internal static string DatabaseOpenSysUserError {
            get {
                return ResourceManager.GetString("DatabaseOpenSysUserError", _resourceCulture);
            }
        }
        
        internal static string DatabaseOpenUserDescriptionError {
            get {
                return ResourceManager.GetString("DatabaseOpenUserDescriptionError", _resourceCulture);
            }
        }
        
        internal static string DatabasePropTableMissingError {
            get {
                return ResourceManager.GetString("DatabasePropTableMissingError", _resourceCulture);
            }
        }
        
        internal static string DatabasePropTitleMissingError {
            get {
                return ResourceManager.GetString("DatabasePropTitleMissingError", _resourceCulture);
            }
        }
        
        internal static string DatabaseRevisionNotSupportedError {
            get {
                return ResourceManager.GetString("DatabaseRevisionNotSupportedError", _resourceCulture);
            }
        }
        
        internal static string DatabaseSysUserError {
            get {
                return ResourceManager.GetString("DatabaseSysUserError", _resourceCulture);
            }
        }
        
        internal static string DatabaseVersionNotSupported {
            get {
                return ResourceManager.GetString("DatabaseVersionNotSupported", _resourceCulture);
            }
        }
        
        internal static string DebugModeMessage {
            get {
                return ResourceManager.GetString("DebugModeMessage", _resourceCulture);
            }
        }
        
        internal static string ValidateExactDataVersionError {
            get {
                return ResourceManager.GetString("ValidateExactDataVersionError", _resourceCulture);
            }
        }
        
        internal static string GetString(short resourceNumber) {
            string resourceKey = ("str" + resourceNumber.ToString("#####", global::System.Globalization.CultureInfo.InvariantCulture));
            return ResourceManager.GetString(resourceKey, _resourceCulture);
        }
        
        internal static string DatabaseLockedErrorFormat(object arg0) {
            return string.Format(DatabaseLockedError, arg0);
        }
        
        internal static string DatabaseOpenErrorFormat(object arg0, object arg1) {
            return string.Format(DatabaseOpenError, arg0, arg1);
        }
        
        internal static string DatabaseOpenIntegratedLoginErrorFormat(object arg0) {
            return string.Format(DatabaseOpenIntegratedLoginError, arg0);
        }
        
        internal static string DatabaseOpenMissingSettingsErrorFormat(object arg0) {
            return string.Format(DatabaseOpenMissingSettingsError, arg0);
        }
        
        internal static string DatabasePropTableMissingErrorFormat(object arg0) {
            return string.Format(DatabasePropTableMissingError, arg0);
        }
        
        internal static string DatabasePropTitleMissingErrorFormat(object arg0) {
            return string.Format(DatabasePropTitleMissingError, arg0);
        }
        
        internal static string DatabaseRevisionNotSupportedErrorFormat(object arg0, object arg1, object arg2, object arg3) {
            return string.Format(DatabaseRevisionNotSupportedError, arg0, arg1, arg2, arg3);
        }
        
        internal static string DatabaseVersionNotSupportedFormat(object arg0, object arg1) {
            return string.Format(DatabaseVersionNotSupported, arg0, arg1);
        }
        
        internal static string DebugModeMessageFormat(object arg0) {
            return string.Format(DebugModeMessage, arg0);
        }
        
        internal static string ValidateExactDataVersionErrorFormat(object arg0, object arg1, object arg2, object arg3, object arg4) {
            return string.Format(ValidateExactDataVersionError, arg0, arg1, arg2, arg3, arg4);
        }
        
        private static CultureInfo _resourceCulture = CultureInfo.CurrentCulture;
    }
}
