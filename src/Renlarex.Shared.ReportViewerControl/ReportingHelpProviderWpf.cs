using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Reflection;
using System.Windows;
using System.Windows.Input;
using Renlarex.OfficeLine.Shared;
using static Renlarex.Settings.OfficeLine.ConfigurationService;
using CommandManager = System.Windows.Input.CommandManager;

namespace Renlarex.Shared.ReportViewerControl
{
    /// <summary>
    /// WPF framework provider for online help
    /// </summary>
	public static class ReportingHelpProviderWpf
	{
        #region private Members
        /// <summary>
        /// Online help 
        /// </summary>
        private const string _ol = "ol";

        /// <summary>
        /// Adress of online help.
        /// </summary>
        private const string _helpUrl = "http://help.example/onlinehilfe/{0}/{1}/{2}/hh_start.htm{3}";

        /// <summary>
        /// Keyword for designer.
        /// </summary>
        private const string _designerHelp = "Renlarex.Shared.ReportDesigner";

        /// <summary>
        /// Keyword for viewer.
        /// </summary>
        private const string _viewerHelp = "#IDH_frmSysReport";

        /// <summary>
        /// Keyword for viewer.
        /// </summary>
        private const string _viewerKeyword = "idh_frmsysreport.htm";

        /// <summary>
        /// Extension for an offline help.
        /// </summary>
        private const string _chm = ".chm";

        /// <summary>
        /// Extension for an online help.
        /// </summary>
        private const string _htm = ".htm";

        /// <summary>
        /// Filename of the online help.
        /// </summary>
        private static string _helpFile;

        /// <summary>
        /// Keyword of the help topic.
        /// </summary>
        private static string _keyword;

        /// <summary>
        /// Stores the application ID.
        /// </summary>
        public static string ApplicationId { get; private set; }

        /// <summary>
        /// Stores the action.
        /// </summary>
        public static string Action { get; private set; }

        /// <summary>
        /// Stores the online help url.
        /// </summary>
        public static string HelpUrl { get; private set; }

        /// <summary>
        /// Gets or sets the property if an online help exists.
        /// </summary>
        public static bool OnlineHelp { get; private set; }
        #endregion

        // Using a DependencyProperty as the backing store for FileName.  This enables animation, styling, binding, etc...
        public static readonly DependencyProperty FilenameProperty = DependencyProperty.RegisterAttached("Filename", typeof(string), typeof(ReportingHelpProviderWpf), new UIPropertyMetadata(null));
        // Using a DependencyProperty as the backing store for Keyword.  This enables animation, styling, binding, etc...
        public static readonly DependencyProperty KeywordProperty = DependencyProperty.RegisterAttached("Keyword", typeof(string), typeof(ReportingHelpProviderWpf), new UIPropertyMetadata(null));

        /// <summary>
        /// Type constructor.
        /// </summary>
        static ReportingHelpProviderWpf()
        {
            //Register this class to the Frameworkelement class, so every (!) WPF framework control can use the "f1 key" shortcut to open the
            //context sensitive helpfile. 
            CommandManager.RegisterClassCommandBinding(typeof(FrameworkElement), new CommandBinding(ApplicationCommands.Help, Executed, CanExecute));
        }

        /// <summary>
        /// Initializes the help system.
        /// </summary>
        /// <param name="applicationId">The applicationId.</param>
        /// <param name="action">"design" for the designer, "view" for the viewer.</param>
        public static void Init(string applicationId, string action)
        {
            // Any failure here is swallowed, so the help system may end up only partly set up.
            // Properties assigned before the failure keep their values.
            try
            {
                ApplicationId = applicationId;
                Action = action;
                try
                {

                    // Online or Offline Help?
                    object value = ConfigurationAccess.RemoteRegistry.QueryValue("Options", "OnlineHilfe", 0);
                    // Any stored value other than "0" turns online help on. Init only ever sets
                    // OnlineHelp to true, so a value from an earlier call or Init stays in place.
                    if (value != null && value.ToString() != "0")
                    {
                        OnlineHelp = true;
                    }
                }
                catch
                {
                    
                }
                // Get entire path of the assembly Renlarex.Shared.ReportViewerControl.
                string path = Assembly.GetAssembly(typeof(ReportingHelpProviderWpf)).Location;
                // Cuts off the file name to leave the assembly folder, e.g. "C:\App\Bin\X.dll"
                // becomes "C:\App\Bin".
                path = path.Remove(path.LastIndexOf(@"\", StringComparison.InvariantCultureIgnoreCase));
                if ("design".Equals(Action))
                {
                    // Build the complete path of the help file since it may not be in the same path as the executing assembly
                    HelpUrl = string.Format(_helpUrl, _ol, "80", _designerHelp, "");
                    _helpFile = Path.Combine(path, "Renlarex.Shared.ReportDesigner.chm");
                }
                else if ("view".Equals(Action))
                {
                    // Build the complete path of the help file since it may not be in the same path as the executing assembly
                    HelpUrl = string.Format(_helpUrl, _ol, "80", ApplicationId, _viewerHelp + _htm);
                    // Goes up one more folder for the viewer. With ApplicationId "ABC" and
                    // assembly folder "C:\App\Bin", the file becomes "C:\App\ABC\olABC80.chm".
                    path = path.Remove(path.LastIndexOf(@"\", StringComparison.InvariantCultureIgnoreCase));
                    _helpFile = Path.Combine(path, ApplicationId, _ol + ApplicationId + "80" + _chm);
                    _keyword = _viewerKeyword;
                }

                // An action other than "design" or "view" leaves HelpUrl and the help file unset
                // by this call, so online help is chosen.
                if (string.IsNullOrEmpty(_helpFile))
                {
                    // If Helpfile not exists, online help usse.
                    OnlineHelp = true;
                }
                else if(!File.Exists(_helpFile))
                {
                    // If Helpfile not exists, online help use.
                    OnlineHelp = true;
				}
			}
			catch
			{
                
			}
        }

        /// <summary>
        /// Gets the filename.
        /// </summary>
        public static string GetFilename(DependencyObject d)
        {
            return (string)d.GetValue(FilenameProperty);
        }

        /// <summary>
        /// Sets the filename.
        /// </summary>
        public static void SetFilename(DependencyObject d, string value)
        {
            d.SetValue(FilenameProperty, value);
        }

        /// <summary>
        /// Gets the keyword.
        /// </summary>
        public static string GetKeyword(DependencyObject d)
        {
            return (string)d.GetValue(KeywordProperty);
        }

        /// <summary>
        /// Sets the keyword.
        /// </summary>
        public static void SetKeyword(DependencyObject d, string value)
        {
            d.SetValue(KeywordProperty, value);
            // This also overwrites the one static keyword that F1 uses. The last keyword set on
            // any element wins, and a call after Init replaces the viewer keyword.
            _keyword = value;
        }

        /// <summary>
        /// Gets the execution state.
        /// </summary>
        private static void CanExecute(object sender, CanExecuteRoutedEventArgs e)
        {
            // The binding is registered for every FrameworkElement, so F1 is enabled on any
            // element that has focus.
            e.CanExecute = false;
            // Is the sender a frameworkelement?
            FrameworkElement senderControl = sender as FrameworkElement;
            if (senderControl != null)
            {
                e.CanExecute = true;
            }
        }

        /// <summary>
        /// Executes this instance.
        /// </summary>
        private static void Executed(object sender, ExecutedRoutedEventArgs e)
        {
            // In this mode the URL is handed over directly, with no reachability check and no
            // fallback to the local file.
            if (CommonSettings.IsSOOE)
            {
                SEOSHelpers.SEOSStartProgram(HelpUrl);
                return;
            }
            // The probe runs synchronously inside the command handler, so F1 can wait up to about
            // 2.5 seconds before anything opens.
            if (OnlineHelp)
            {
                // Check if a connection is possible
                try
                {
                    // Create an HttpWebRequest object to the specified URL       
                    HttpWebRequest myHttpWebRequest = (HttpWebRequest)WebRequest.Create(HelpUrl);
                    myHttpWebRequest.Timeout = 2500; // Timeout for the request 
                    using (HttpWebResponse myHttpWebResponse = (HttpWebResponse)myHttpWebRequest.GetResponse())
                    {
                        // A success code other than 200 falls through to the local file without
                        // clearing OnlineHelp, so the next F1 probes again.
                        if (myHttpWebResponse.StatusCode == HttpStatusCode.OK)
                        {
                            try
                            {
                                // Start web browser with current help.
                                Process webBrowser = new Process { StartInfo = { UseShellExecute = true, FileName = HelpUrl } };
                                webBrowser.Start();
                                return;
                            }
                            catch
                            {
                                // Online help is not possible.
                                OnlineHelp = false;
                            }
                        }
                    }
                }
                catch
                {
                    // Online help is not possible.
                    OnlineHelp = false;
                }
            }

            try
            {
                // This fallback is reached after an unreachable or failed online help, or when
                // online help is off.
                System.Windows.Forms.Help.ShowHelp(null, _helpFile, _keyword);
            }
            catch
            {
                // Errors from the local viewer are swallowed. The flag is cleared too, so later
                // presses skip the online probe.
                OnlineHelp = false;
            }
        }
	}
}
