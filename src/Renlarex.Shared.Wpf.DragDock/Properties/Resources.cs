/*
 * Gives typed, culture-aware access to this assembly's localized strings. A factory created on
 * first use hands out a ResourceManager for the current Culture value. Each string property, and
 * GetString as well, asks that manager for one key at the moment it is read, so nothing beyond the
 * factory is cached here. Changing Culture affects every later lookup.
 */
namespace Renlarex.Shared.Wpf.DragDock.Properties {
    using System.Resources;
    
    
    /// <summary>
    /// Marks the class so the debugger steps over its members.
    /// </summary>
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Renlarex.Shared.Tools.VsResourceGenerator.SageResourceBuilder", "2.0.0.0")]
    internal sealed class Resources {
        
        /// <summary>
        /// Created on first access to ResourceManagerFactory and reused afterwards.
        /// </summary>
        private static global::Renlarex.Core.Resources.ResourceManagerFactory _factory;
        
        /// <summary>
        /// Captured once when the type initializes, so later changes to the thread's culture are
        /// not seen unless Culture is set.
        /// </summary>
        private static global::System.Globalization.CultureInfo _resourceCulture = global::System.Globalization.CultureInfo.CurrentCulture;
        
        internal Resources() {
        }
        
        /// <summary>
        /// Every lookup below passes this value explicitly rather than reading the thread culture.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return _resourceCulture;
            }
            set {
                _resourceCulture = value;
            }
        }

		/// <summary>
		/// Gets the ResourceManagerFactory for Renlarex.Shared.Wpf.DragDock.Properties.Resources that supports fallback scenarios.
		/// </summary>
		[global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
		internal static global::Renlarex.Core.Resources.ResourceManagerFactory ResourceManagerFactory {
            get {
                // Builds the factory from this class's full resource name and its assembly on
                // first access.
                if (object.ReferenceEquals(_factory, null)) {
					var factory = new global::Renlarex.Core.Resources.ResourceManagerFactory("Renlarex.Shared.Wpf.DragDock.Properties.Resources", typeof(Resources).Assembly);
                    _factory = factory;
                }
                return _factory;
            }
        }

	    /// <summary>
	    /// Gets the ResourceManager.
	    /// </summary>
	    [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
	    internal static global::System.Resources.ResourceManager ResourceManager {
		    get {
			    // Asks the factory on every access rather than holding a manager, so a Culture
			    // change is picked up at once.
			    return ResourceManagerFactory.GetResourceManager(_resourceCulture);
		    }
	    }
        
        /// <summary>
        /// Each property looks up the resource whose key equals its own name;
        /// ResourceManager.GetString returns null when the key is absent.
        /// </summary>
        internal static string Close {
            get {
                return ResourceManager.GetString("Close", _resourceCulture);
            }
        }
        
        internal static string ControlBoxCloseButtonTooltip {
            get {
                return ResourceManager.GetString("ControlBoxCloseButtonTooltip", _resourceCulture);
            }
        }
        
        internal static string ControlBoxMaximizeButtonTooltip {
            get {
                return ResourceManager.GetString("ControlBoxMaximizeButtonTooltip", _resourceCulture);
            }
        }
        
        internal static string ControlBoxMinimizeButtonTooltip {
            get {
                return ResourceManager.GetString("ControlBoxMinimizeButtonTooltip", _resourceCulture);
            }
        }
        
        internal static string Maximize {
            get {
                return ResourceManager.GetString("Maximize", _resourceCulture);
            }
        }
        
        internal static string Minimize {
            get {
                return ResourceManager.GetString("Minimize", _resourceCulture);
            }
        }
        
        internal static string PageHasErrors {
            get {
                return ResourceManager.GetString("PageHasErrors", _resourceCulture);
            }
        }
        
        internal static string Reduce {
            get {
                return ResourceManager.GetString("Reduce", _resourceCulture);
            }
        }
        
        internal static string Restore {
            get {
                return ResourceManager.GetString("Restore", _resourceCulture);
            }
        }
        
        internal static string SelectionDialog {
            get {
                return ResourceManager.GetString("SelectionDialog", _resourceCulture);
            }
        }
        
        internal static string Settings {
            get {
                return ResourceManager.GetString("Settings", _resourceCulture);
            }
        }
        
        internal static string SwitchView {
            get {
                return ResourceManager.GetString("SwitchView", _resourceCulture);
            }
        }
        
        internal static string Update {
            get {
                return ResourceManager.GetString("Update", _resourceCulture);
            }
        }

		/// <summary>
		/// Looks up a localized string by resource number.
		/// </summary>
		internal static string GetString(short resourceNumber) {
			// Keys are "str" followed by the number under the "#####" custom format, e.g. 42 gives
			// "str42" and -7 gives "str-7".
			var key = $"str{resourceNumber.ToString("#####", global::System.Globalization.CultureInfo.InvariantCulture)}";
			return ResourceManager.GetString(key, _resourceCulture);
		}
	}
}
