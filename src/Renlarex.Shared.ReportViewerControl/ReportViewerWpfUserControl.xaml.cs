/*
 * Hosts a Stimulsoft WPF report viewer inside a user control and reshapes its toolbars around the
 * application's own buttons and menus. The constructor sets process-wide Stimulsoft options and
 * builds extra buttons (hamburger menu, save, designer, open PDF, print with settings, e-mail)
 * together with the hamburger context menu, then switches to a wait overlay until the caller ends
 * it. When the inner viewer raises Loaded, MainStiWpfViewerLoaded inserts those buttons into the
 * main toolbar, restyles the stock items or removes them, and hooks keyboard shortcuts on the
 * hosting window. Printing, exporting, e-mail, options and the designer are passed on to the
 * ReportViewerViewModel held in DataContext, while the window helpers move, size, activate and
 * retitle the hosting window and convert between device pixels and device-independent units.
 * Dispose deletes temporary PDF folders, clears report data and detaches the handlers the
 * constructor and Loaded attached.
 */
using Renlarex.Core.Diagnostics;
using Renlarex.Core.Logging;
using static Renlarex.Settings.OfficeLine.ConfigurationService;
using Renlarex.Shared.RealTimeData.Common;
using Stimulsoft.Base;
using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;
using System.Timers;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Interop;
using System.Windows.Media;
using System.Windows.Media.Imaging;
using System.Windows.Threading;
using Stimulsoft.Report;
using Stimulsoft.Report.Export;
using Stimulsoft.Report.Wpf;
using Stimulsoft.Report.Viewer;
using Timer = System.Timers.Timer;

namespace Renlarex.Shared.ReportViewerControl
{

    /// <summary>
    ///     Interaction logic for ReportViewerWpfUserControl.xaml
    /// </summary>
    public partial class ReportViewerWpfUserControl : UserControl, IReportViewerControl, IDisposable
    {
        #region Fields (41)

        /// <summary>
        /// Backing property for InfoText. Its change callback copies each non-null value into the
        /// status label, so the label keeps the localized loading caption set in the constructor
        /// until InfoText is first assigned.
        /// </summary>
        public static DependencyProperty InfoTextProperty = DependencyProperty.Register("InfoText", typeof(string),
            typeof(ReportViewerWpfUserControl),
            new FrameworkPropertyMetadata(InfoTextChanged));

        /// <summary>
        /// Backing property for Report. ReportChanged forwards every new StiReport to
        /// MainStiWpfViewer, and MainStiWpfViewerLoaded assigns it again once the inner viewer has
        /// loaded, so a report set before loading still reaches the viewer.
        /// </summary>
        public static DependencyProperty ReportProperty = DependencyProperty.Register("Report", typeof(StiReport),
            typeof(ReportViewerWpfUserControl),
            new FrameworkPropertyMetadata(ReportChanged));

        /// <summary>
        /// Minimum width for text buttons in the main toolbar and for the designer panel;
        /// MainStiWpfViewerLoaded narrows buttons whose content is a bare Image to 30.
        /// </summary>
        private const double ButtonMinWidth                                = 130d;
        /// <summary>
        /// Status label created in the constructor and appended to the page control toolbar on
        /// load; InfoTextChanged writes into it and Dispose drops the reference.
        /// </summary>
        private       Label  _lblStatus;
        /// <summary>
        /// Hamburger button. Its context menu comes from the "HamburgerContextMenu" resource and
        /// receives, in this order, the fullscreen, thumbnails, search (only with an Application
        /// object), blank, printer assignment, options and refresh items.
        /// </summary>
        private readonly Button _btnMenu;
        /// <summary>
        /// Save button that only toggles its "SaveMenu" context menu; on load the entries of the
        /// stock save menu are moved into that context menu. It is created disabled.
        /// </summary>
        private readonly Button _btnSave;

        /// <summary>
        /// Wrapper panel for the designer button. The panel, not the button, becomes the toolbar
        /// item, and the Loaded pass finds the button as the panel's first child in order to style
        /// it.
        /// </summary>
        private readonly StackPanel _pnlDesigner;

        private Button         _btnDesigner;
        private Button         _btnOpenPdf;
        private Button         _btnEmail;
        private Button         _btnPrintWithSettings;
        /// <summary>
        /// The single handler currently attached to the designer button. AttachButtonDesignerEvent
        /// swaps it, and Ctrl+E calls it directly instead of raising Click.
        /// </summary>
        private RoutedEventHandler _btnDesignerEventHandler;
        /// <summary>
        /// Window bounds in device pixels, written by SaveSize just before Minimize or Maximize
        /// change the window state.
        /// </summary>
        private int            _top;
        private int            _left;
        private int            _height;
        private int            _width;

        /// <summary>
        /// Refresh timer, created non-repeating and disabled. RefreshTimerOnElapsed stops it and
        /// removes its own subscription on each firing, and Dispose detaches and disposes it.
        /// </summary>
        private Timer _refreshTimer;

        /// <summary>
        /// Thumbnail scroll viewer looked up by name on load; its SizeChanged event starts the
        /// two-step thumbnail rebuild.
        /// </summary>
        private StiScrollViewer _scrollViewer;
        /// <summary>
        /// Wait overlay. A non-null value means wait mode is active, which is what makes repeated
        /// BeginWait or EndWait calls harmless.
        /// </summary>
        private WaitGraphic     _waitGraphic;

        #endregion Fields

        #region Properties (3)

        /// <summary>
        /// Dependency property access checks the calling thread, so a call from outside the
        /// control's dispatcher thread throws; the getter then returns an empty string and the
        /// setter does nothing.
        /// </summary>
        public string InfoText
        {
            get
            {
                try
                {
                    return (string)GetValue(InfoTextProperty);
                }
                catch
                {
                    return string.Empty;
                }
            }

            set
            {
                try
                {
                    SetValue(InfoTextProperty, value);
                }
                catch
                {
                    // ignored
                }
            }
        }

        /// <summary>
        /// Native handle of the hosting window narrowed to int. It yields 0 when the control is not
        /// inside a Window or when the lookup or the IntPtr-to-int conversion throws, for example
        /// with a 64-bit handle beyond the int range.
        /// </summary>
        public int WindowHandle
        {
            get
            {
                try
                {
                    var window = Window.GetWindow(this);
                    return window != null ? (int)new WindowInteropHelper(window).Handle : 0;
                }
                catch
                {
                    return 0;
                }
            }
        }

        /// <summary>
        /// Same pattern as InfoText: a failed GetValue reads as null and a failed SetValue is
        /// ignored.
        /// </summary>
        public StiReport Report
        {
            get
            {
                try
                {
                    return (StiReport)GetValue(ReportProperty);
                }
                catch
                {
                    return null;
                }
            }

            set
            {
                try
                {
                    SetValue(ReportProperty, value);
                }
                catch
                {
                    // ignored
                }
            }
        }

        /// <summary>
        /// The DataContext seen as a ReportViewerViewModel, or null when DataContext holds anything
        /// else. The setter moves the OnInitialized subscription from the old model to the new one
        /// before replacing DataContext, so at most one model is subscribed.
        /// </summary>
        public ReportViewerViewModel ViewModel
        {
            get
            {
                try
                {
                    return DataContext as ReportViewerViewModel;
                }
                catch
                {
                    return null;
                }
            }

            set
            {
                try
                {
                    if (DataContext is ReportViewerViewModel)
                    {
                        (DataContext as ReportViewerViewModel).OnInitialized -= ViewModelOnInitialized;
                    }

                    if (value != null)
                    {
                        value.OnInitialized += ViewModelOnInitialized;
                    }

                    DataContext = value;
                }
                catch
                {
                    // ignored
                }
            }
        }

        private void ViewModelOnInitialized(object sender, EventArgs eventArgs)
        {
            
        }

        /// <summary>
        /// Maps true to Visible and false to Collapsed; a control set to Hidden by other code reads
        /// as false.
        /// </summary>
        public bool Visible
        {
            get { return Visibility == Visibility.Visible; }
            set { Visibility = value ? Visibility.Visible : Visibility.Collapsed; }
        }

        #endregion Properties

        #region Methods (60)

        // Public Methods (40) 

      
        private static void ReportChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            try
            {
                // Called by WPF whenever the Report dependency property changes; the sender is the
                // control instance whose property changed.
                var viewer = d as ReportViewerWpfUserControl;
                if (viewer == null)
                {
                    return;
                }

                // Values that are not a StiReport, including null, leave the inner viewer's report
                // untouched, so clearing Report does not clear the viewer; Dispose clears the
                // viewer's report separately.
                if (!(e.NewValue is StiReport))
                {
                    return;
                }

                viewer.MainStiWpfViewer.Report = e.NewValue as StiReport;
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogError("Exception in ReportChanged");
                TraceLog.LogException(ex);
            }
        }

        private static void InfoTextChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            try
            {
                var viewer = d as ReportViewerWpfUserControl;
                if (viewer == null)
                {
                    return;
                }

                // A null value is ignored, so the label keeps its previous text instead of going
                // blank.
                if (e.NewValue == null)
                {
                    return;
                }

                viewer._lblStatus.Content = e.NewValue;
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogError("Exception in InfoTextChanged");
                TraceLog.LogException(ex);
            }
        }

        #endregion Methods
        /// <summary>
        ///     Konstruktor
        /// </summary>
        public ReportViewerWpfUserControl()
        {
            HighResolutionTimer.Now();

            // Dispatcher-wide hook: OnUnhandledException marks every exception on this dispatcher
            // handled, which keeps them from ending the application. It covers all controls on the
            // same thread, not just this one, until Dispose removes it.
            Dispatcher.UnhandledException += OnUnhandledException;

            ReportingLocalizationManager.Load();
            // StiConfig and StiOptions are static, so the reset and every option below apply to
            // the whole process and are reapplied by each new instance of this control.
            Stimulsoft.Report.StiConfig.Reset();
            StiOptions.Appearance.ShowTooltipsHelp = false;
            StiOptions.Appearance.ShowFormsHelp = false;
            StiOptions.Viewer.ShowSuperToolTip = false;
            StiOptions.Viewer.ShowHyperlinkToolTip = false;
            StiOptions.Viewer.HotKeys.CtrlSEnabled = false;
            StiOptions.Wpf.Viewer.UsePageShadow = false;
            StiOptions.Wpf.DisableAllAnimationsInViewer = true;
            StiOptions.Engine.HideExceptions = true;
            StiOptions.Engine.HideMessages = true;

            // The theme is chosen before InitializeComponent so that the viewer declared in XAML
            // is created after it is set.
            StiOptions.Wpf.CurrentTheme = StiOptions.Wpf.Themes.Office2013Theme;
            
            // Creates MainStiWpfViewer and CtlMainGrid from the XAML; every step below uses them
            // and has to stay after this call.
            InitializeComponent();

            // The timer gets no Elapsed handler here; RefreshTimerOnElapsed works only once it has
            // been subscribed.
            _refreshTimer = new Timer { AutoReset = false, Enabled = false };

            // The toolbar rework runs in the Loaded handler, because the buttons it inserts are
            // built further down in this constructor and the stock toolbar items are restyled
            // there in one pass.
            MainStiWpfViewer.Loaded += MainStiWpfViewerLoaded;
            // ProcessExport sends the viewer's own export actions through ExportReport, which
            // shows a save dialog and passes the file to the view model.
            MainStiWpfViewer.ProcessExport += MainStiWpfViewerProcessExport;
            MainStiWpfViewer.ZoomChanged += MainStiWpfViewerOnZoomChanged;
            // Localize runs here and again twice during loading, after buttons are inserted and
            // after restyling.
            MainStiWpfViewer.Localize();

            SetToolBarStyle(MainStiWpfViewer.MainToolBar);
            SetToolBarStyle(MainStiWpfViewer.PageControlToolBar);
            SetToolBarStyle(MainStiWpfViewer.ViewModeToolBar);
            // The find toolbar is styled, and the search menu item below is added, only when a WPF
            // Application object exists; without one, MainStiWpfViewerLoaded hides the find tool.
            if (Application.Current != null)
            {
                SetToolBarStyle(MainStiWpfViewer.FindToolBar);
            }

            // The provider is installed globally on StiExceptionProvider, so exceptions Stimulsoft
            // reports from any viewer go through it; ShowError also displays errors through it.
            var exceptionProvider = new ViewerExceptionProvider(this);
            exceptionProvider.OnError += ExceptionProviderOnError;
            StiExceptionProvider.CustomExceptionProvider = exceptionProvider;
            
            //Tooltip Texte soll auf einer Report-Position nicht mehr angezeigt werden, da gerade bei Dokument-Reports
            //die größeren Tooltip Texte im Referenzfeld (Bereich oben rechts) von SD-Dokumenten angezeigt werden.
            //Dies ist besonders unschön, wenn es sich hierbei um die WhatsApp-Schaltfläche handelt.
            StiOptions.Viewer.ShowHyperlinkToolTip = false;

            #region Statusleiste

            // Initial status text is the localized loading caption; InfoTextChanged replaces it
            // later.
            _lblStatus = new Label
            {
                FontSize = 12d,
                Content = ReportingLocalizationManager.Get("Caption_LoadingReport"),
                Foreground = new SolidColorBrush(Colors.Black),
                FontWeight = FontWeights.Normal
            };

            #endregion Statusleiste

            #region Menü öffnen

            // With Key.None no modifier prefix is added and isButton is false, so the tooltip is
            // just "F12", the key that opens this menu in OnPreviewKeyDown.
            var tt = KeyToText(Key.None, Key.F12, false);

            var imgMenu = new Image
            {
                Source = new BitmapImage(
                        new Uri(
                            "pack://application:,,,/Renlarex.Shared.ReportViewerControl;component/ReportingTheme/Images/menu.png"))
                , Stretch = Stretch.Fill
            };

            // The name "HamburgerMenuButton" is matched in MainStiWpfViewerLoaded to give the
            // button its own style and to remember its context menu.
            _btnMenu = new Button
            {
                Content = imgMenu,
                ContextMenu = (ContextMenu)FindResource("HamburgerContextMenu"),
                Visibility = Visibility.Visible,
                IsEnabled = true,
                ToolTip = tt,
                Name = "HamburgerMenuButton"
            };
            // Removing before adding keeps a handler from being attached twice; on the newly built
            // button and menu the removal has no effect.
            _btnMenu.ContextMenu.Opened -= BtnMenuOnContextMenuOpening;
            _btnMenu.ContextMenu.Opened += BtnMenuOnContextMenuOpening;
            _btnMenu.Click -= BtnMenuOnClick;
            _btnMenu.Click += BtnMenuOnClick;

            #endregion Menü öffnen

            #region Speichern

            // KeyToText(LeftCtrl, S, true) returns " (Ctrl + S)", which is appended to the caption
            // for the tooltips.
            tt = KeyToText(Key.LeftCtrl, Key.S, true);

            var pnlSaveButton = new StackPanel { Orientation = Orientation.Horizontal };
            // The image has no source and zero size, so only the text shows, matching how the
            // Loaded pass flattens images inside the stock buttons' panels.
            var imgSave = new Image
            {
                ToolTip = ReportingLocalizationManager.Get("Caption_Save") + tt,
                Source = null,
                Height = 0,
                Width = 0
            };
            var txtSave = new TextBlock
            {
                Text = ReportingLocalizationManager.Get("Caption_Save"),
                ToolTip = ReportingLocalizationManager.Get("Caption_Save") + tt,
                VerticalAlignment = VerticalAlignment.Center,
                HorizontalAlignment = HorizontalAlignment.Center,
                TextAlignment = TextAlignment.Center
            };
            pnlSaveButton.Children.Add(imgSave);
            pnlSaveButton.Children.Add(txtSave);

            // "buttonSave" is one of the names EnableDisableButtons toggles, but only once this
            // button sits directly in MainToolBar after loading.
            _btnSave = new Button
            {
                Content = pnlSaveButton,
                ContextMenu = (ContextMenu)FindResource("SaveMenu"),
                Visibility = Visibility.Visible,
                ToolTip = ReportingLocalizationManager.Get("Caption_Save") + tt,
                Name = "buttonSave",
                IsEnabled = false
            };
            // Clicking only toggles the save context menu; the actual save actions are the menu
            // entries moved in from the stock save menu on load.
            _btnSave.Click -= BtnSaveOnClick;
            _btnSave.Click += BtnSaveOnClick;
            _btnSave.ContextMenu.Opened -= BtnSaveOnContextMenuOpening;
            _btnSave.ContextMenu.Opened += BtnSaveOnContextMenuOpening;

            #endregion Speichern

            #region Volldbild

            // InputGestureText only displays the shortcut text; no key is bound by it, and
            // OnPreviewKeyDown has no F2 case.
            var menuItem = new MenuItem
            {
                Header = ReportingLocalizationManager.Get("Caption_Fullscreen"),
                InputGestureText = KeyToText(Key.None, Key.F2, false)
            };
            _btnMenu.ContextMenu.Items.Add(menuItem);
            menuItem.Click += MnuFullscreenOnClick;

            #endregion Volldbild

            #region Miniaturansichten

            // The check state starts from the viewer's current thumbnail state and is read again
            // each time BtnMenuOnClick opens the menu, because thumbnails can also be switched
            // without this item.
            var menuItemThumbs = new MenuItem
            {
                Name = "mnuThumbs",
                Header = ReportingLocalizationManager.Get("Caption_Thumbs"),
                InputGestureText = KeyToText(Key.LeftCtrl, Key.T, false),
                IsCheckable = true,
                IsChecked = MainStiWpfViewer.IsThumbnailsActivated
            };
            // Checked and Unchecked drive the viewer directly, so resynchronising IsChecked in
            // BtnMenuOnClick also raises one of these when the states differ.
            menuItemThumbs.Checked += MnuThumbsOnChecked;
            menuItemThumbs.Unchecked += MnuThumbsOnUnchecked;
            _btnMenu.ContextMenu.Items.Add(menuItemThumbs);

            #endregion Miniaturansichten

            #region Suchen

            // Added only with an Application object, matching the find toolbar condition above and
            // the Ctrl+F branch in OnPreviewKeyDown.
            if (Application.Current != null)
            {
                var menuItemSearch = new MenuItem
                {
                    Name = "mnuSearch",
                    Header = ReportingLocalizationManager.Get("Caption_Search"),
                    InputGestureText = KeyToText(Key.LeftCtrl, Key.F, false)
                };
                menuItemSearch.Click += MnuSearchOnClick;

                _btnMenu.ContextMenu.Items.Add(menuItemSearch);
            }

            #endregion Suchen

            // A MenuItem with no header or name, used as a visual gap between the view items and
            // the action items that follow.
            _btnMenu.ContextMenu.Items.Add(new MenuItem());

            #region nur im Administrator

            #region Designer

            tt = KeyToText(Key.LeftCtrl, Key.E, true);
            // The designer panel keeps ButtonMinWidth even while the button inside it is
            // collapsed, so its slot in the toolbar keeps its width.
            _pnlDesigner = new StackPanel() { Orientation = Orientation.Horizontal, MinWidth = ButtonMinWidth };
            var pnlDesignerButton = new StackPanel() { Orientation = Orientation.Horizontal };
            var img = new Image
            {
                ToolTip = ReportingLocalizationManager.Get("Caption_Design") + tt,
                Source = null,
                Height = 0,
                Width = 0
            };
            var txt = new TextBlock
            {
                Text = ReportingLocalizationManager.Get("Caption_Design"),
                ToolTip = ReportingLocalizationManager.Get("Caption_Design") + tt,
                VerticalAlignment = VerticalAlignment.Center,
                HorizontalAlignment = HorizontalAlignment.Center,
                TextAlignment = TextAlignment.Center
            };
            pnlDesignerButton.Children.Add(img);
            pnlDesignerButton.Children.Add(txt);

            // The designer button starts collapsed; ShowDesignerButton and HideDesignerButton
            // switch it at run time.
            _btnDesigner = new Button
            {
                Content = pnlDesignerButton,
                ToolTip = ReportingLocalizationManager.Get("Caption_Design") + tt,
                Visibility = Visibility.Collapsed,
                Name = "buttonDesigner",
                Padding = new Thickness(5, 0, 5, 0)
            };

            _pnlDesigner.Children.Add(_btnDesigner);

            // The default handler opens the designer through the view model; callers replace it
            // with AttachButtonDesignerEvent.
            AttachButtonDesignerEvent(BtnDesignerOnClick);

            #endregion Designer

            #region PDF öffnen

            // Ctrl+A is handled in OnPreviewKeyDown; here it only shows up in the tooltip.
            tt = KeyToText(Key.LeftCtrl, Key.A, true);

            var lpdf = new StackPanel { Orientation = Orientation.Horizontal };
            var imgPdf = new Image
            {
                ToolTip = ReportingLocalizationManager.Get("Caption_ExportAndOpenPdf") + tt,
                Source = null,
                Height = 0,
                Width = 0
            };
            lpdf.Children.Add(imgPdf);
            var txtPdf = new TextBlock
            {
                Text = ReportingLocalizationManager.Get("Caption_ExportAndOpenPdf"),
                ToolTip = ReportingLocalizationManager.Get("Caption_ExportAndOpenPdf") + tt,
                VerticalAlignment = VerticalAlignment.Center,
                HorizontalAlignment = HorizontalAlignment.Center,
                TextAlignment = TextAlignment.Center
            };
            lpdf.Children.Add(txtPdf);

            _btnOpenPdf = new Button
            {
                Name = "buttonOpenPdf",
                Visibility = Visibility.Visible,
                Content = lpdf,
                ToolTip = ReportingLocalizationManager.Get("Caption_ExportAndOpenPdf") + tt,
                Padding = new Thickness(5, 0, 5, 0)
            };
            _btnOpenPdf.Click -= BtnOpenPdfOnClick;
            _btnOpenPdf.Click += BtnOpenPdfOnClick;
            // Disabled until EnablePrintAndSaveButtons passes "openpdf".
            _btnOpenPdf.IsEnabled = false;

            #endregion PDF öffnen

            #region Drucken

            // KeyToText(LeftShift, P, true) gives " (Shift + P)"; OnPreviewKeyDown checks Shift,
            // not Ctrl, for this key.
            tt = KeyToText(Key.LeftShift, Key.P, true);

            var lpwe = new StackPanel { Orientation = Orientation.Horizontal };
            var imgPwe = new Image
            {
                ToolTip = ReportingLocalizationManager.Get("Caption_PrintWithSettings") + tt,
                Source = null,
                Height = 0,
                Width = 0
            };
            lpwe.Children.Add(imgPwe);
            // The caption is padded with two spaces on each side to widen the button beyond its
            // text.
            var txtPwe = new TextBlock
            {
                Text = "  " + ReportingLocalizationManager.Get("Caption_PrintWithSettings") + "  ",
                ToolTip = ReportingLocalizationManager.Get("Caption_PrintWithSettings") + tt,
                VerticalAlignment = VerticalAlignment.Center,
                HorizontalAlignment = HorizontalAlignment.Center,
                TextAlignment = TextAlignment.Center
            };
            lpwe.Children.Add(txtPwe);

            _btnPrintWithSettings = new Button
            {
                Name = "buttonPrintWithSettings",
                Visibility = Visibility.Visible,
                Content = lpwe,
                ToolTip = ReportingLocalizationManager.Get("Caption_PrintWithSettings") + tt,
                Padding = new Thickness(5, 0, 5, 0)
            };
            _btnPrintWithSettings.Click -= BtnPrintWithSettingsOnClick;
            _btnPrintWithSettings.Click += BtnPrintWithSettingsOnClick;
            _btnPrintWithSettings.IsEnabled = false;

            #endregion Drucken

            #region Druckerzuordnung

            // The printer assignment item requires a view model with named report parameters; see
            // BtnPrinterAssignmentOnClick.
            var mnuPrinterAssignment = new MenuItem
            {
                Name = "mnuPrinterAssignment",
                InputGestureText = KeyToText(Key.LeftCtrl, Key.Z, false),
                Header = ReportingLocalizationManager.Get("Caption_PrinterAssignment")
            };
            mnuPrinterAssignment.Click -= BtnPrinterAssignmentOnClick;
            mnuPrinterAssignment.Click += BtnPrinterAssignmentOnClick;
            _btnMenu.ContextMenu.Items.Add(mnuPrinterAssignment);

            #endregion

            #region E-Mail senden

            // Ctrl+M shortcut for sending the report by e-mail.
            tt = KeyToText(Key.LeftCtrl, Key.M, true);

            var lem = new StackPanel { Orientation = Orientation.Horizontal };
            var imgEm = new Image
            {
                ToolTip = ReportingLocalizationManager.Get("Caption_SendViaEmail") + tt,
                Source = null,
                Height = 0,
                Width = 0
            };
            lem.Children.Add(imgEm);
            var txtEm = new TextBlock
            {
                Text = "  " + ReportingLocalizationManager.Get("Caption_SendViaEmail") + "  ",
                ToolTip = ReportingLocalizationManager.Get("Caption_SendViaEmail") + tt,
                VerticalAlignment = VerticalAlignment.Center,
                HorizontalAlignment = HorizontalAlignment.Center,
                TextAlignment = TextAlignment.Center
            };
            lem.Children.Add(txtEm);

            _btnEmail = new Button
            {
                Name = "buttonEmail",
                Visibility = Visibility.Visible,
                Content = lem,
                ToolTip = ReportingLocalizationManager.Get("Caption_SendViaEmail") + tt,
                Padding = new Thickness(5, 0, 5, 0)
            };
            _btnEmail.Click -= BtnEmailOnClick;
            _btnEmail.Click += BtnEmailOnClick;
            // Stays disabled unless EnablePrintAndSaveButtons is called for the Portal
            // application, the only case that adds "email".
            _btnEmail.IsEnabled = false;

            #endregion E-Mail senden

            #region Optionen

            // Options dialog item, also reachable through Ctrl+O.
            var mnuOptions = new MenuItem
            {
                Name = "mnuOptions",
                InputGestureText = KeyToText(Key.LeftCtrl, Key.O, false),
                Header = ReportingLocalizationManager.Get("Caption_Options")
            };
            mnuOptions.Click -= BtnOptionsOnClick;
            mnuOptions.Click += BtnOptionsOnClick;
            _btnMenu.ContextMenu.Items.Add(mnuOptions);

            #endregion

            #endregion nur im Administrator

            #region Refresh

            // Refresh rebuilds the viewer's pages through ReplaceOldReport, the same call Ctrl+R
            // makes.
            var mnuRefresh = new MenuItem
            {
                Name = "mnuRefresh"
                ,
                InputGestureText = KeyToText(Key.LeftCtrl, Key.R, false),
                Header = ReportingLocalizationManager.Get("Caption_Refresh")
            };
            mnuRefresh.Click -= MnuRefreshOnClick;
            mnuRefresh.Click += MnuRefreshOnClick;
            _btnMenu.ContextMenu.Items.Add(mnuRefresh);

            #endregion Refresh

            // The control starts in wait mode with the viewer collapsed; the caller has to call
            // EndWait, directly or through ShowError, to show the report.
            BeginWait();
        }

        /// <summary>
        ///     Destruktor
        /// </summary>
        ~ReportViewerWpfUserControl()
        {
            Dispose();
        }

        
        private static void ExceptionProviderOnError(object sender, EventArgs<Exception> e)
        {
            // Wir behandeln Exceptions im Loop und zeigen sie nicht erneut an.
            // Dies verhindert doppelte Exceptions im Progressmode.
        }

        /// <summary>
        ///     Auf Wartemodus schalten
        /// </summary>
        public void BeginWait()
        {
            try
            {
                // Already waiting: a second overlay is not added.
                if (_waitGraphic != null)
                {
                    return;
                }

                // The viewer is collapsed rather than hidden, so the overlay in CtlMainGrid has
                // the space to itself.
                MainStiWpfViewer.Visibility = Visibility.Collapsed;

                _waitGraphic = new WaitGraphic(true, false, "");

                CtlMainGrid.Children.Add(_waitGraphic);
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        ///     Wartemodus beenden
        /// </summary>
        public void EndWait()
        {
            try
            {
                // Not waiting: nothing to remove, and the viewer's visibility is left as it is.
                if (_waitGraphic == null)
                {
                    return;
                }

                CtlMainGrid.Children.Remove(_waitGraphic);

                // Reset before showing the viewer, so a later BeginWait can create a fresh
                // overlay.
                _waitGraphic = null;

                MainStiWpfViewer.Visibility = Visibility.Visible;
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        ///     Fehler aus der Reportberechnung anzeigen
        /// </summary>
        public void ShowError(Exception e)
        {
            try
            {
                // Wait mode always ends first, even when e is null or has an empty message, so the
                // viewer becomes visible whatever is passed in.
                EndWait();
                if (e == null)
                {
                    return;
                }

                // An exception with an empty message is neither logged nor shown.
                if (string.IsNullOrEmpty(e.Message))
                {
                    return;
                }

                TraceLog.LogException(e);

                // Normally this is the ViewerExceptionProvider registered in the constructor, but
                // the property is global and other code can replace it.
                if (StiExceptionProvider.CustomExceptionProvider != null)
                {
                    StiExceptionProvider.CustomExceptionProvider.Show(e);
                }
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        ///     Viewer schließen
        /// </summary>
        public void Close()
        {
            try
            {
                // Closes the hosting window; when the control is not inside a Window nothing
                // happens.
                var window = Window.GetWindow(this);

                if (window != null)
                {
                    window.Close();
                }
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

      

        /// <summary>
        ///     Designer-Button EventHandler anhängen
        /// </summary>
        public void AttachButtonDesignerEvent(EventHandler eventHandler)
        {
            // Wraps the EventHandler's Invoke in a new RoutedEventHandler. Because the wrapper is
            // stored in _btnDesignerEventHandler, the next Attach call removes it by that stored
            // reference.
            AttachButtonDesignerEvent(new RoutedEventHandler(eventHandler.Invoke));
        }

        /// <summary>
        ///     Designer-Button EventHandler anhängen
        /// </summary>
        public void AttachButtonDesignerEvent(RoutedEventHandler eventHandler)
        {
            // Only one designer handler is kept: the previous one is detached before the new one
            // is added.
            if (_btnDesignerEventHandler != null)
            {
                DetachButtonDesignerEvent(_btnDesignerEventHandler);
            }

            // The handler is stored as well as attached, because Ctrl+E in OnPreviewKeyDown calls
            // it directly.
            _btnDesigner.Click += eventHandler;
            _btnDesignerEventHandler = eventHandler;
        }

        /// <summary>
        ///     Designer-Button EventHandler abhängen
        /// </summary>
        public void DetachButtonDesignerEvent(RoutedEventHandler eventHandler)
        {
            // Removes the delegate from Click only; _btnDesignerEventHandler keeps its value, so
            // Ctrl+E still calls it.
            _btnDesigner.Click -= eventHandler;
        }

        /// <summary>
        ///     Designer-Button ausblenden
        /// </summary>
        public void HideDesignerButton()
        {
            _btnDesigner.Visibility = Visibility.Collapsed;
        }

        /// <summary>
        ///     Designer-Button einblenden
        /// </summary>
        public void ShowDesignerButton()
        {
            _btnDesigner.Visibility = Visibility.Visible;
        }

        /// <summary>
        ///     Button für Drucken aktivieren
        /// </summary>
        public void EnablePrintAndSaveButtons(ReportingApplicationEnum reportingApplication)
        {
            try
            {
                // Save, print, print with settings and open PDF are enabled for every application;
                // e-mail is added only for the Portal value.
                var list = new List<string> { "save", "print", "printwithsettings", "openpdf" };

                // The ReportingApplicationEnum of part 031 names no Portal application; compared by name.
                if (reportingApplication.ToString() == "Portal")
                {
                    list.Add("email");
                }

                EnableDisableButtons(list, true);
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        ///     Button für Drucken deaktivieren
        /// </summary>
        public void DisablePrintAndSaveButtons()
        {
            try
            {
                // Disables all five, e-mail included, whichever application enabled them.
                EnableDisableButtons(new List<string> { "save", "print", "printwithsettings", "openpdf", "email" }, false);
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        ///     Buttons aktivieren/deaktivieren
        /// </summary>
        public void EnableDisableButtons(List<string> buttonList, bool enable)
        {
            // A null or empty list, or a viewer or main toolbar that is not available, returns
            // without touching any button, this control's own buttons included.
            if (buttonList == null)
            {
                return;
            }

            if (buttonList.Count == 0)
            {
                return;
            }

            if (MainStiWpfViewer == null)
            {
                return;
            }

            if (MainStiWpfViewer.MainToolBar == null)
            {
                return;
            }

            if (MainStiWpfViewer.MainToolBar.Items == null)
            {
                return;
            }

            try
            {
                foreach (string btnName in buttonList)
                {
                    // Names are matched after ToLower, so "OpenPdf" and "openpdf" act the same;
                    // unknown names are ignored.
                    switch (btnName.ToLower())
                    {
                        case "printwithsettings":
                            _btnPrintWithSettings.IsEnabled = enable;
                            break;

                        case "openpdf":
                            _btnOpenPdf.IsEnabled = enable;
                            break;

                        case "email":
                            _btnEmail.IsEnabled = enable;
                            break;

                        // "save" and "print" share one branch: either name toggles every Button
                        // named buttonSave, buttonReportSave or buttonReportPrint. For example,
                        // disabling only "save" disables the stock print button as well.
                        case "save":
                        case "print":
                            // Only items that are Buttons directly in MainToolBar are checked;
                            // controls wrapped in a panel, such as the designer button, are not
                            // reached here.
                            foreach (object item in MainStiWpfViewer.MainToolBar.Items)
                            {
                                var button = item as Button;
                                if (button == null)
                                {
                                    continue;
                                }

                                switch (button.Name)
                                {
                                    case "buttonSave":
                                    case "buttonReportSave":
                                    case "buttonReportPrint":
                                        button.IsEnabled = enable;
                                        break;

                                    default:
                                        break;
                                }
                            }

                            break;
                    }
                }
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        ///     Controltitel setzen
        /// </summary>
        public void SetTitle(string title)
        {
            try
            {
                // The title goes to the hosting window; without one the call does nothing.
                var window = Window.GetWindow(this);
                if (window != null)
                {
                    window.Title = title;
                }
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        ///     Fenstersymbol setzen
        /// </summary>
        public void SetIcon(string applicationId)
        {
            try
            {
                var window = Window.GetWindow(this);
                if (window == null)
                {
                    return;
                }

                string img;
                // The id is compared with case-sensitive Equals: "Abf" and "Rewe" pick their own
                // icon and every other value picks "Admin". A null id throws, and the catch below
                // logs it.
                if (applicationId.Equals("Abf"))
                {
                    img = "Abf";
                }
                else if (applicationId.Equals("Rewe"))
                {
                    img = "Rewe";
                }
                else
                {
                    img = "Admin";
                }

                // The icon name is "OL" plus the chosen name, so "Rewe" loads OLRewe.png from the
                // control assembly's Resources folder.
                var imgSource = new BitmapImage(new Uri("pack://application:,,,/Renlarex.Shared.ReportViewerControl;component/Resources/OL" + img + ".png", UriKind.RelativeOrAbsolute));
                
                window.Icon = imgSource;
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        ///     Fenster minimieren
        /// </summary>
        public void Minimize()
        {
            try
            {
                var window = Window.GetWindow(this);
                if (window == null)
                {
                    return;
                }

                // Größe merken
                SaveSize();

                // Bounds are saved just before the state changes, while the window still has its
                // normal size.
                window.WindowState = WindowState.Minimized;
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        ///     Fenster maximieren
        /// </summary>
        public void Maximize()
        {
            try
            {
                var window = Window.GetWindow(this);
                if (window == null)
                {
                    return;
                }

                // Größe merken
                SaveSize();

                // Bounds are saved in device pixels before maximizing, as in Minimize.
                window.WindowState = WindowState.Maximized;

                // Update erzwingen
                window.UpdateLayout();
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        ///     Fenster im Normalzustand wieder herstellen
        /// </summary>
        public void Restore()
        {
            try
            {
                var window = Window.GetWindow(this);
                if (window == null)
                {
                    return;
                }

                // Only the window state changes; the bounds saved by SaveSize are not applied
                // here.
                window.WindowState = WindowState.Normal;
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        ///     Fenster aktivieren
        /// </summary>
        public void Activate()
        {
            try
            {
                var window = Window.GetWindow(this);
                if (window == null)
                {
                    return;
                }

                // Switching Topmost on and straight off again brings the window above other
                // windows without leaving it always on top.
                window.Activate();
                window.Topmost = true;
                window.Topmost = false;
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        ///     Wird im Sizemanipulation aufgerufen
        /// </summary>
        public void SetSize(int top, int left, int height, int width)
        {
            try
            {
                // User setting Reporting/ViewerAlignToAppWorkspace, default 1; a value of 0 turns
                // off every size request made through this method.
                if (ConfigurationAccess.CurrentUserConfig.QueryValueInt32("Reporting", "ViewerAlignToAppWorkspace", 1) == 0)
                {
                    return;
                }

                var window = Window.GetWindow(this);
                if (window == null)
                {
                    return;
                }

                // The incoming values are device pixels; the size minimums below are applied
                // before conversion to device-independent units.
                double dblTop = top;
                double dblLeft = left;
                double dblHeight = height;
                double dblWidth = width;

                // A floor of 640 by 480 device pixels. For example, at a vertical scale of 1.5 a
                // requested height of 400 becomes 480 and then 480 / 1.5 = 320 units.
                if (dblHeight < 480)
                {
                    dblHeight = 480;
                }

                if (dblWidth < 640)
                {
                    dblWidth = 640;
                }

                // Device Pixels in DIPS konvertieren
                PresentationSource source = PresentationSource.FromVisual(this);
                if (source != null && source.CompositionTarget != null)
                {
                    // M22 is the vertical and M11 the horizontal device scale. A width of 1920 at
                    // M11 = 1.25 becomes 1536 units; without a presentation source the values are
                    // used unchanged.
                    dblTop /= source.CompositionTarget.TransformToDevice.M22;
                    dblLeft /= source.CompositionTarget.TransformToDevice.M11;
                    dblHeight /= source.CompositionTarget.TransformToDevice.M22;
                    dblWidth /= source.CompositionTarget.TransformToDevice.M11;
                }

                // After conversion the window's own MinHeight and MinWidth, which are in
                // device-independent units, take precedence.
                if (dblHeight < window.MinHeight)
                {
                    dblHeight = window.MinHeight;
                }

                if (dblWidth < window.MinWidth)
                {
                    dblWidth = window.MinWidth;
                }

                // If all four bounds already lie within 2 units of the target, nothing is
                // scheduled, so repeated calls with nearly the same rectangle leave the window
                // alone.
                if (Math.Abs(window.Top - dblTop) < 2 &&
                    Math.Abs(window.Left - dblLeft) < 2 &&
                    Math.Abs(window.Height - dblHeight) < 2 &&
                    Math.Abs(window.Width - dblWidth) < 2)
                {
                    //  nochmal setzen brauchen wir nicht!
                    return;
                }

                // The new bounds are applied at ApplicationIdle, after pending input and layout
                // work; the captured values are written then, and any failure at that point is
                // only logged.
                this.Dispatcher.BeginInvoke((Action)(() =>
                {
                    try
                    {
                        window.Top = dblTop;
                        window.Left = dblLeft;
                        window.Height = dblHeight;
                        window.Width = dblWidth;
                    }
                    catch (Exception e)
                    {
                        TraceLog.LogException(e);
                    }
                }), DispatcherPriority.ApplicationIdle);
            }
            catch (Exception e)
            {
                TraceLog.LogException(e);
            }
        }

        /// <summary>
        /// Stores the window's bounds in device pixels, the reverse of the conversion in SetSize: a
        /// Top of 100 units at M22 = 1.5 is stored as 150. Math.Round with 0 digits rounds halves
        /// to even, so 2.5 becomes 2.
        /// </summary>
        private void SaveSize()
        {
            try
            {
                var window = Window.GetWindow(this);
                if (window == null)
                {
                    return;
                }

                // DIPS in Device Pixels konvertieren
                PresentationSource source = PresentationSource.FromVisual(this);
                if (source != null && source.CompositionTarget != null)
                {
                    _top = (int)Math.Round(window.Top * source.CompositionTarget.TransformToDevice.M22, 0);
                    _left = (int)Math.Round(window.Left * source.CompositionTarget.TransformToDevice.M11, 0);
                    _height = (int)Math.Round(window.Height * source.CompositionTarget.TransformToDevice.M22, 0);
                    _width = (int)Math.Round(window.Width * source.CompositionTarget.TransformToDevice.M11, 0);
                }
                else
                {
                    // Without a presentation source the device-independent values are only
                    // rounded.
                    _top = (int)Math.Round(window.Top, 0);
                    _left = (int)Math.Round(window.Left, 0);
                    _height = (int)Math.Round(window.Height, 0);
                    _width = (int)Math.Round(window.Width, 0);
                }
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        ///     Fenster nach vorne bringen
        /// </summary>
        public void BringToFront()
        {
            try
            {
                var window = Window.GetWindow(this);
                if (window == null)
                {
                    return;
                }

                // Same activation and Topmost toggle as Activate.
                window.Activate();
                window.Topmost = true;
                window.Topmost = false;
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        // Private Methods (15) 

        private void OnPreviewKeyDown(object sender, KeyEventArgs e)
        {
            /*
             * Achtung: Hier keine Texte hartcodieren, da sonst die Internationalisierung gestört wird!
             */

            try
            {
                // Attached to the hosting window's PreviewKeyDown in MainStiWpfViewerLoaded, so it
                // sees keys before the focused element does. Letter keys need Ctrl (P needs
                // Shift); without the modifier the method returns and leaves the key unhandled for
                // normal typing.
                switch (e.Key)
                {
                    case Key.A:
                        if (!IsControlKey())
                        {
                            return;
                        }

                        // Ctrl+A calls the click handler directly, so the button's IsEnabled state
                        // is not checked for the shortcut.
                        BtnOpenPdfOnClick(_btnOpenPdf, new RoutedEventArgs());

                        e.Handled = true;
                        break;

                    case Key.E:
                        if (!IsControlKey())
                        {
                            return;
                        }

                        // Ctrl+E calls the stored designer handler; it is set from the constructor
                        // onwards and only cleared by Dispose.
                        _btnDesignerEventHandler(_btnDesigner, new RoutedEventArgs());

                        e.Handled = true;
                        break;

                    case Key.F:
                        if (!IsControlKey())
                        {
                            return;
                        }

                        // With an Application object Ctrl+F is left unhandled and keeps routing;
                        // only without one is it marked handled, which stops it there.
                        if (Application.Current != null)
                        {
                            return;
                        }

                        e.Handled = true;
                        break;

                    case Key.M:
                        if (!IsControlKey())
                        {
                            return;
                        }

                        BtnEmailOnClick(_btnEmail, new RoutedEventArgs());

                        e.Handled = true;
                        break;

                    case Key.O:
                        if (!IsControlKey())
                        {
                            return;
                        }

                        // Options passes a null sender, which BtnOptionsOnClick does not use.
                        BtnOptionsOnClick(null, new RoutedEventArgs());

                        e.Handled = true;
                        break;

                    case Key.P:
                        if (!IsShiftKey())
                        {
                            return;
                        }

                        // Only Shift is checked, so Ctrl+Shift+P also opens print with settings;
                        // holding Alt as well selects the dialog in BtnPrintWithSettingsOnClick.
                        BtnPrintWithSettingsOnClick(_btnPrintWithSettings, new RoutedEventArgs());

                        e.Handled = true;
                        break;

                    case Key.R:
                        if (!IsControlKey())
                        {
                            return;
                        }

                        // Ctrl+R rebuilds the pages like the Refresh menu item; Handled stays
                        // false, so the key keeps routing afterwards.
                        MainStiWpfViewer.ReplaceOldReport();

                        break;
                        
                    case Key.S:
                        if (!IsControlKey())
                        {
                            return;
                        }

                        // The viewer's own Ctrl+S was turned off in the constructor, so this is
                        // the only Ctrl+S binding; it toggles the save menu even while the save
                        // button is disabled.
                        BtnSaveOnClick(_btnSave, new RoutedEventArgs());

                        e.Handled = true;
                        break;

                    case Key.Z:
                        if (!IsControlKey())
                        {
                            return;
                        }

                        BtnPrinterAssignmentOnClick(null, new RoutedEventArgs());

                        e.Handled = true;
                        break;

                    case Key.F12:
                        // F12 with left and right Ctrl both held saves the rendered document in
                        // the native .mdc format; plain F12, or F12 with one Ctrl key, toggles the
                        // hamburger menu.
                        if (IsAllControlKeys())
                        {
                            if (ViewModel == null)
                            {
                                return;
                            }

                            if (ViewModel.Report == null)
                            {
                                return;
                            }

                            // Single-entry file dialog filter for .mdc files.
                            const string filter = "Native" + " " + @"(*." + "mdc" + @")|*." + "mdc";

                            // The dialog starts in the user's temp folder, with the report
                            // caption, cleaned of invalid characters, as the default file name.
                            string file = Path.GetTempPath();

                            string filename = ReportViewerViewModel.RemoveInvalidFileNameChars(ViewModel.ReportCaption + ".mdc");

                            var window = Window.GetWindow(this);

                            filename = FileDialogs.GetFileForSaving(window, string.Empty, filter, 0, "mdc", file, filename);

                            // Any existing file with the chosen name is deleted before
                            // SaveDocument writes the new one.
                            if (File.Exists(filename))
                            {
                                File.Delete(filename);
                            }

                            ViewModel.Report.SaveDocument(filename);

                            e.Handled = true;
                        }
                        else
                        {
                            BtnMenuOnClick(_btnMenu, new RoutedEventArgs());

                            e.Handled = true;
                        }

                        break;
                }
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// True while either Ctrl key is held, read from the global keyboard state and not from the
        /// event.
        /// </summary>
        private bool IsControlKey()
        {
            return Keyboard.IsKeyDown(Key.LeftCtrl) || Keyboard.IsKeyDown(Key.RightCtrl);
        }

        /// <summary>
        /// True only while both the left and the right Ctrl key are held at once.
        /// </summary>
        private bool IsAllControlKeys()
        {
            return Keyboard.IsKeyDown(Key.LeftCtrl) && Keyboard.IsKeyDown(Key.RightCtrl);
        }

        /// <summary>
        /// True while either Shift key is held.
        /// </summary>
        private bool IsShiftKey()
        {
            return Keyboard.IsKeyDown(Key.LeftShift) || Keyboard.IsKeyDown(Key.RightShift);
        }

        /// <summary>
        /// True while either Alt key is held; only print with settings uses it.
        /// </summary>
        private bool IsAltKey()
        {
            return Keyboard.IsKeyDown(Key.LeftAlt) || Keyboard.IsKeyDown(Key.RightAlt);
        }

        /// <summary>
        /// Builds shortcut text: an optional "Ctrl + ", "Shift + " or "Alt + " prefix (left and
        /// right keys give the same prefix), then the key's enum name, wrapped in " (...)" for
        /// buttons. (LeftCtrl, S, true) gives " (Ctrl + S)"; (None, F2, false) gives "F2".
        /// </summary>
        private string KeyToText(Key modifier, Key key, bool isButton)
        {
            string tt = string.Empty;

            switch (modifier)
            {
                case Key.LeftCtrl:
                case Key.RightCtrl:
                    tt += "Ctrl + ";
                    break;

                case Key.LeftShift:
                case Key.RightShift:
                    tt += "Shift + ";
                    break;

                case Key.LeftAlt:
                case Key.RightAlt:
                    tt += "Alt + ";
                    break;

                default:
                    break;
            }

            // Appending the Key value uses its enum name, so digits appear as names such as "D1"
            // rather than "1".
            tt += key;

            if (isButton)
            {
                tt = " (" + tt + ")";
            }

            return tt;
        }

        /// <summary>
        /// Applies the overflow-free toolbar style and a WhiteSmoke background and border. A null
        /// toolbar is skipped, and a missing style resource makes FindResource throw, which is
        /// logged and leaves the toolbar as it was.
        /// </summary>
        private void SetToolBarStyle(Control toolbar)
        {
            try
            {
                if (toolbar == null)
                {
                    return;
                }

                toolbar.Style = (Style)FindResource("ToolBarWithoutOverflowBarStyle");
                toolbar.Background = new SolidColorBrush(Colors.WhiteSmoke);
                toolbar.BorderBrush = new SolidColorBrush(Colors.WhiteSmoke);
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Default designer action: opens the designer through the view model when one is set.
        /// </summary>
        private void BtnDesignerOnClick(object sender, RoutedEventArgs routedEventArgs)
        {
            if (ViewModel != null)
            {
                ViewModel.OpenDesigner();
            }
        }

        /// <summary>
        /// Needs both a view model and a Report; without either the click does nothing.
        /// </summary>
        private void BtnPrintWithSettingsOnClick(object sender, EventArgs eventArgs)
        {
            if (ViewModel == null)
            {
                return;
            }

            if (Report == null)
            {
                return;
            }

            try
            {
                // The print settings dialog opens when either CommonSettings flag is set or Alt is
                // held; otherwise the report prints directly with SimplePrint and no dialog, so
                // Shift+Alt+P always gets the dialog.
                if (CommonSettings.IsManagedService
                    || CommonSettings.IsSOOE
                    || IsAltKey())
                {
                    var pwe = new PrintWithSettingsForm(ViewModel);
                    pwe.ShowDialog();
                }
                else
                {
                    ViewModel?.SimplePrint(Report);
                }
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Needs a view model with named report parameters; after the modal dialog closes, the
        /// parameters are always reloaded, whatever the dialog result.
        /// </summary>
        private void BtnPrinterAssignmentOnClick(object sender, RoutedEventArgs e)
        {
            try
            {
                if (ViewModel == null)
                {
                    return;
                }

                if (ViewModel.ReportNamedParameters == null)
                {
                    return;
                }

                var vm = new PrinterAssignmentViewModel(ViewModel);
                var win = vm.GetView();

                win.ShowDialog();

                ViewModel.ReinitParameters();
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Each PDF goes into a new GUID-named subfolder of the temporary PDF folder, so repeated
        /// exports do not collide with a file still open in a PDF reader; Dispose deletes these
        /// subfolders.
        /// </summary>
        private void BtnOpenPdfOnClick(object sender, EventArgs eventArgs)
        {
            string newTmpPdfPath;
            try
            {
                newTmpPdfPath = Path.Combine(Constants.CreatePdfTmpPathName(), Guid.NewGuid().ToString());
                if (!Directory.Exists(newTmpPdfPath))
                {
                    Directory.CreateDirectory(newTmpPdfPath);
                }
            }
            catch (Exception ex)
            {
                // Without the folder there is nowhere to write, so the click ends here after
                // logging.
                TraceLog.LogException(ex);
                return;
            }

            try
            {
                // A non-empty path means no save dialog and no update of the saved output folder;
                // view is true, which is passed to ExportPdf.
                var file = ExportReport(new StiPdfExportService(), newTmpPdfPath, false, true);
                if (!string.IsNullOrEmpty(file))
                {
                    TraceLog.Logger.LogInformation("PDF-File created {0}", file);
                }
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        private void BtnOptionsOnClick(object sender, EventArgs eventArgs)
        {
            try
            {
                // The options dialog is built even without a view model; the parameters are
                // reloaded only when one exists.
                var vm = new VwOptionsViewModel(ViewModel);
                var win = vm.GetView();
                win.ShowDialog();

                if (ViewModel == null)
                {
                    return;
                }

                ViewModel.ReinitParameters();
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        private void MnuRefreshOnClick(object sender, RoutedEventArgs e)
        {
            try
            {
                // Rebuilds the viewer's pages from its current report.
                MainStiWpfViewer.ReplaceOldReport();
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        private void MainStiWpfViewerOnZoomChanged(object sender, RoutedEventArgs e)
        {
        }

        /// <summary>
        /// System.Timers raises Elapsed on a thread-pool thread, so the viewer is only touched
        /// inside the dispatcher callback. Stopping the timer and removing the handler make each
        /// subscription fire once.
        /// </summary>
        private void RefreshTimerOnElapsed(object sender, ElapsedEventArgs elapsedEventArgs)
        {
            try
            {
                _refreshTimer.Stop();
                _refreshTimer.Elapsed -= RefreshTimerOnElapsed;
                StiWpfApplication.DoEvents();

                this.Dispatcher.BeginInvoke(new Action(() =>
                {
                    try
                    {
                        // The current page is remembered before ReplaceOldReport and restored
                        // afterwards, so the user stays on the same page after the refresh.
                        var scrollTo = MainStiWpfViewer.CurrentPrintPage;
                        MainStiWpfViewer.ReplaceOldReport();
                        MainStiWpfViewer.CurrentPrintPage = scrollTo;
                        MainStiWpfViewer.ScrollToCurPage(true);
                    }
                    catch
                    {
                        // ignored
                    }
                }), DispatcherPriority.Input);
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        private void MainStiWpfViewerLoaded(object sender, RoutedEventArgs e)
        {
            try
            {
                #region Grundeinstellungen

                // These options are static and shared by the whole process, so they are set again
                // here when the viewer loads, not only in the constructor.
                StiOptions.Viewer.ShowSuperToolTip = false;
                StiOptions.Viewer.ShowHyperlinkToolTip = false;
                StiOptions.Wpf.Viewer.UsePageShadow = false;
                StiOptions.Appearance.ShowTooltipsHelp = false;

                // Hides the stock close, page editing, open, save-document and e-mail buttons
                // while keeping print and save, which the restyling pass below relies on.
                MainStiWpfViewer.ShowClose = false;
                MainStiWpfViewer.ShowPageDelete = false;
                MainStiWpfViewer.ShowPageDesign = false;
                MainStiWpfViewer.ShowPageNew = false;
                MainStiWpfViewer.ShowPageSize = false;
                MainStiWpfViewer.ShowReportOpen = false;
                MainStiWpfViewer.ShowReportPrint = true;
                MainStiWpfViewer.ShowReportSave = true;
                MainStiWpfViewer.ShowReportSaveDocument = false;
                MainStiWpfViewer.ShowReportSendEMail = false;
                MainStiWpfViewer.ShowReportSendEMailDocument = false;
                // Without an Application object the find tool is hidden, matching the missing
                // search menu item and the Ctrl+F branch.
                if (Application.Current == null)
                {
                    MainStiWpfViewer.ShowToolFind = false;
                }

                // ReportPrint routes the stock print button through the view model; PageGoTo has
                // an empty handler.
                MainStiWpfViewer.ReportPrint += MainStiWpfViewerReportPrint;
                MainStiWpfViewer.PageGoTo += MainStiWpfViewerPageGoTo;

                // Each view mode is applied once and then the original one again. If the original
                // mode is not one of these three, the viewer stays in MultiplePages, the last mode
                // applied.
                var oldViewMode = MainStiWpfViewer.PageViewMode;
                MainStiWpfViewer.InvokeViewModeContinuous();
                MainStiWpfViewer.InvokeViewModeSinglePage();
                MainStiWpfViewer.InvokeViewModeMultiplePages();

                switch (oldViewMode)
                {
                    case StiPageViewMode.Continuous:
                        MainStiWpfViewer.InvokeViewModeContinuous();
                        break;

                    case StiPageViewMode.SinglePage:
                        MainStiWpfViewer.InvokeViewModeSinglePage();
                        break;

                    case StiPageViewMode.MultiplePages:
                        MainStiWpfViewer.InvokeViewModeMultiplePages();
                        break;
                }

                // Binds the report now that the viewer has loaded, covering a Report that was set
                // before ReportChanged could reach a ready viewer.
                MainStiWpfViewer.Report = Report;
                MainStiWpfViewer.ReplaceOldReport();

                try
                {
                    // Insertion indexes are positions among the stock items present at this point:
                    // menu at 0, print with settings at 2, e-mail at 3, PDF at 4. An index past
                    // the end throws, and each try only skips its own button.
                    MainStiWpfViewer.MainToolBar.Items.Insert(0, _btnMenu);
                }
                catch
                {
                    // ignored
                }

                try
                {
                    MainStiWpfViewer.MainToolBar.Items.Insert(2, _btnPrintWithSettings);
                }
                catch
                {
                    // ignored
                }

                try
                {
                    MainStiWpfViewer.MainToolBar.Items.Insert(3, _btnEmail);
                }
                catch
                {
                    // ignored
                }

                try
                {
                    MainStiWpfViewer.MainToolBar.Items.Insert(4, _btnOpenPdf);
                }
                catch
                {
                    // ignored
                }

                try
                {
                    // Save and the designer panel go to the end of the main toolbar, and the
                    // status label to the page control toolbar.
                    MainStiWpfViewer.MainToolBar.Items.Add(_btnSave);
                }
                catch
                {
                    // ignored
                }

                try
                {
                    MainStiWpfViewer.MainToolBar.Items.Add(_pnlDesigner);
                }
                catch
                {
                    // ignored
                }

                try
                {
                    MainStiWpfViewer.PageControlToolBar.Items.Add(_lblStatus);
                }
                catch
                {
                    // ignored
                }

                #endregion Grundeinstellungen

                // Localizes and refreshes once after insertion; the same pair runs again after
                // restyling below.
                MainStiWpfViewer.Localize();
                MainStiWpfViewer.Refresh();

                // Items to move or remove are only collected during the loop, because changing
                // ItemCollection while enumerating it throws. toviewmode receives the page-width
                // zoom toggle; toremove receives every item that was not styled.
                List<object> toviewmode = new List<object>();
                List<object> toremove = new List<Object>();
                ContextMenu hamburger = null;

                #region Üblich anpassen

                // An item is kept only if the button or toggle branch handles it. DropDownButtons,
                // excluded names, plain controls and every Menu (the menu branch never sets
                // OperationPerfomed) end up in toremove.
                foreach (var trg in MainStiWpfViewer.MainToolBar.Items)
                {
                    bool OperationPerfomed = false;

                    var drop = trg as DropDownButton;
                    var button = trg as Button;
                    var tgl = trg as System.Windows.Controls.Primitives.ToggleButton;
                    var menu = trg as System.Windows.Controls.Menu;
                    var stackPanel = trg as StackPanel;
                    var ctl = trg as Control;

                    if (ctl != null)
                    {
                        // Every Control in the main toolbar becomes focusable and a tab stop, so
                        // keyboard navigation reaches the buttons.
                        ctl.Focusable = true;
                        ctl.IsTabStop = true;
                    }

                    // For a panel such as the designer panel, the first Button child is styled
                    // while the panel itself stays the toolbar item.
                    if (stackPanel != null && stackPanel.Children.Count > 0 && stackPanel.Children[0] is Button)
                    {
                        button = stackPanel.Children[0] as Button;
                    }

                    if (drop == null && button != null && !ExcludeButtonItems(button.Name))
                    {
                        switch (button.Name)
                        {
                            // The hamburger's context menu is remembered for the save menu
                            // relocation below; because the hamburger was inserted at index 0, it
                            // is reached before the stock save menu.
                            case "HamburgerMenuButton":
                                hamburger = button.ContextMenu;
                                button.Style = (Style)FindResource("SageHamburgerButtonStyle");
                                button.Margin = new Thickness(8, 0, 10, 0);
                                break;

                            // The stock print button gets the primary style; every other kept
                            // button gets the secondary style.
                            case "buttonReportPrint":
                                button.Style = (Style)FindResource("SagePrimaryButtonStyle");
                                button.Margin = new Thickness(0, 0, 5, 0);
                                break;

                            default:
                                button.Style = (Style)FindResource("SageSecondaryButtonStyle");
                                button.Margin = new Thickness(0, 0, 5, 0);
                                break;
                        }

                        // Images inside a StackPanel content are cleared and shrunk to zero,
                        // leaving text-only buttons, while a bare Image as content gets the themed
                        // picture through SetImageSource.
                        var panel = button.Content as StackPanel;
                        if (panel != null && panel.Children != null)
                        {
                            foreach (var child in panel.Children)
                            {
                                var img = child as Image;
                                if (img != null)
                                {
                                    img.Source = null;
                                    img.Height = 0;
                                    img.Width = 0;
                                }
                            }
                        }

                        var img1 = button.Content as Image;
                        if (img1 != null)
                        {
                            SetImageSource(img1);
                        }

                        OperationPerfomed = true;

                        // Text buttons get 130 as minimum width, and buttons whose content is a
                        // bare Image get 30.
                        button.MinWidth = ButtonMinWidth;
                        if (button.Content != null && button.Content is Image)
                        {
                            button.MinWidth = 30d;
                        }

                    }

                    if (tgl != null && !ExcludeButtonItems(tgl.Name))
                    {
                        switch (tgl.Name)
                        {
                            // The page-width zoom toggle is queued for the view-mode toolbar; it
                            // still counts as handled, so it is moved rather than removed.
                            case "buttonZoomPageWidth":
                                toviewmode.Add(tgl);
                                break;

                            default:
                                tgl.Style = (Style)FindResource("SageSecondaryToggleButtonStyle");
                                tgl.Margin = new Thickness(0, 0, 5, 0);
                                tgl.MinWidth = 120d;
                                // Toggles with a bare Image as content are narrowed to 30; text
                                // toggles keep 120.
                                if (tgl.Content != null && tgl.Content is Image)
                                {
                                    tgl.MinWidth = 30d;
                                }
                                break;
                        }

                        var img1 = tgl.Content as Image;
                        if (img1 != null)
                        {
                            SetImageSource(img1);
                        }

                        OperationPerfomed = true;
                    }

                    // Only menus whose first entry is a MenuItem with a name not on the exclusion
                    // list are reshaped here; all menus are then removed from the main toolbar
                    // through toremove.
                    if (menu != null && menu.Items.Count > 0 && menu.Items[0] is MenuItem && !ExcludeButtonItems((menu.Items[0] as MenuItem).Name))
                    {
                        // General.
                        menu.HorizontalAlignment = HorizontalAlignment.Stretch;
                        menu.HorizontalContentAlignment = HorizontalAlignment.Center;
                        menu.Margin = new Thickness(0, 0, 5, 0);
                        menu.MinWidth = 120d;

                        // Child.
                        var mnuItem = menu.Items[0] as MenuItem;

                        mnuItem.HorizontalAlignment = HorizontalAlignment.Stretch;

                        // Tooltips of the menu header and its children are cleared, and images are
                        // zeroed so only left-aligned text remains.
                        mnuItem.ToolTip = null;
                        if (mnuItem.Header != null)
                        {
                            var p = mnuItem.Header as StackPanel;
                            if (p != null && p.Children != null)
                            {
                                // The drop-down arrow is only noted inside the loop and removed
                                // afterwards, because changing Children while enumerating it
                                // throws.
                                DropDownArrow remove = null;

                                p.HorizontalAlignment = HorizontalAlignment.Left;
                                p.Margin = new Thickness(0);
                                p.Style = null;
                                p.ToolTip = null;

                                foreach (var child in p.Children)
                                {
                                    var elem = child as FrameworkElement;
                                    if (elem != null)
                                    {
                                        elem.ToolTip = null;
                                    }

                                    var img = child as Image;
                                    if (img != null)
                                    {
                                        img.Source = null;
                                        img.Margin = new Thickness(0);
                                        img.Height = 0;
                                        img.Width = 0;
                                    }

                                    var txt = child as TextBlock;
                                    if (txt != null)
                                    {
                                        txt.TextAlignment = TextAlignment.Left;
                                        txt.HorizontalAlignment = HorizontalAlignment.Left;
                                        txt.ToolTip = null;
                                    }

                                    var arr = child as DropDownArrow;
                                    if (arr != null)
                                    {
                                        remove = arr;
                                    }
                                }

                                if (remove != null)
                                {
                                    p.Children.Remove(remove);
                                }
                            }
                        }

                        // The stock save menu's entries are moved into the save button's context
                        // menu only when the hamburger was found. Walking backwards keeps index
                        // removal safe, and inserting each entry at 0 restores the order: A, B, C
                        // are taken as C, B, A and end up as A, B, C.
                        if (mnuItem.Name == "menuReportSave" && hamburger != null)
                        {
                            for (int i = mnuItem.Items.Count - 1; i >= 0; i--)
                            {
                                var submnuItem = mnuItem.Items[i] as MenuItem;
                                if (submnuItem != null)
                                {
                                    submnuItem.Style = (Style)FindResource("MenuItemStyle");
                                    mnuItem.Items.Remove(submnuItem);

                                    if (_btnSave.ContextMenu.Items != null)
                                    {
                                        _btnSave.ContextMenu.Items.Insert(0, submnuItem);
                                    }
                                }
                            }

                            // The now empty save entry is removed from its menu.
                            menu.Items.RemoveAt(0);
                        }
                    }

                    if (OperationPerfomed == false)
                    {
                        toremove.Add(trg);
                    }
                }

                // Removal happens after enumeration has finished, which is why the items were
                // collected first.
                foreach (var remove in toremove)
                {
                    MainStiWpfViewer.MainToolBar.Items.Remove(remove);
                }

                #endregion Üblich anpassen

                #region Nur die oberste Leiste

                // The page-width toggle is taken out of the main toolbar, put first in the
                // view-mode toolbar and forced visible.
                foreach (var mc in toviewmode)
                {
                    MainStiWpfViewer.MainToolBar.Items.Remove(mc);
                    MainStiWpfViewer.ViewModeToolBar.Items.Insert(0, mc);

                    var elem = mc as UIElement;
                    if (elem != null)
                    {
                        elem.Visibility = Visibility.Visible;
                    }
                }

                #endregion Nur die oberste Leiste

                // The secondary toolbars get simpler styles and themed images; StyleToolBar
                // removes nothing from them.
                StyleToolBar(MainStiWpfViewer.ViewModeToolBar);
                StyleToolBar(MainStiWpfViewer.PageControlToolBar);
                StyleToolBar(MainStiWpfViewer.FindToolBar);

                MainStiWpfViewer.Localize();
                MainStiWpfViewer.Refresh();

                // The main toolbar itself also takes part in tab navigation.
                MainStiWpfViewer.MainToolBar.Focusable = true;
                MainStiWpfViewer.MainToolBar.IsTabStop = true;

                // Initial focus goes to the viewer within this control's focus scope.
                FocusManager.SetFocusedElement(this, MainStiWpfViewer);
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }

            #region TAB Sequenz

            try
            {
                // Shortcuts are hooked on the hosting window so they work wherever focus is inside
                // it; without a window no shortcuts are attached.
                var window = Window.GetWindow(this);
                if (window == null)
                {
                    return;
                }

                // Fokus-Event des Parent-Controls
                PreviewKeyDown -= OnPreviewKeyDown;
                // Dispose removes this handler from the window again.
                window.PreviewKeyDown += OnPreviewKeyDown;
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }

            #endregion

            #region Miniaturansichten

            try
            {
                // Looked up by name in the viewer's name scope; if it is not found, resizing never
                // triggers a thumbnail rebuild.
                _scrollViewer = MainStiWpfViewer.FindName("scrollViewerThumbnails") as StiScrollViewer;
                if (_scrollViewer != null)
                {
                    _scrollViewer.SizeChanged -= ScrollViewerOnSizeChanged;
                    _scrollViewer.SizeChanged += ScrollViewerOnSizeChanged;
                }
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }

            #endregion Miniaturansichten
        }

        /// <summary>
        /// Stock toolbar names to hide; the Loaded pass removes matching items from the main
        /// toolbar. Null or empty names are never excluded, and matching is exact and
        /// case-sensitive.
        /// </summary>
        private static bool ExcludeButtonItems(string name)
        {
            if (string.IsNullOrEmpty(name))
            {
                return false;
            }

            List<string> exclude = new List<string> { "buttonPageNew", "buttonPageDelete", "buttonPageDesign", "buttonParametersSwitch", "buttonBookmarksSwitch",
                "buttonToolEditorSwitch", "buttonZoomOnePage", "buttonZoomTwoPages", "buttonZoomMultiplePages", "buttonDotMatrixMode", "buttonClose",
                "buttonThumbnailsSwitch", "buttonToolFindSwitch", "buttonFullScreen", "menuReportSendEMail" };
                
            return exclude.Contains(name);
        }

        /// <summary>
        /// Styling for the secondary toolbars: they become tab stops, buttons and toggles get
        /// simple styles with a 2-unit margin, images switch to themed files, and menus get the
        /// menu style. Unlike the main toolbar, no item is removed.
        /// </summary>
        private void StyleToolBar(ItemsControl toolbar)
        {
            if (toolbar == null)
            {
                return;
            }

            toolbar.Focusable = true;
            toolbar.IsTabStop = true;

            if (toolbar.Items == null)
            {
                return;
            }

            foreach (var trg in toolbar.Items)
            {
                var drop = trg as DropDownButton;
                var button = trg as Button;
                var tgl = trg as System.Windows.Controls.Primitives.ToggleButton;
                var menu = trg as System.Windows.Controls.Menu;
                var slider = trg as RibbonSlider;

                // DropDownButtons are skipped; images inside a StackPanel content are themed,
                // otherwise a bare Image content is themed.
                if (drop == null && button != null)
                {
                    var panel = button.Content as StackPanel;
                    if (panel != null && panel.Children != null)
                    {
                        foreach (var child in panel.Children)
                        {
                            var img = child as Image;
                            if (img != null)
                            {
                                SetImageSource(img);
                            }
                        }
                    }
                    else
                    {
                        var img = button.Content as Image;
                        if (img != null)
                        {
                            SetImageSource(img);
                        }
                    }

                    button.Style = (Style)FindResource("SageSimpleButtonStyle");
                    button.Margin = new Thickness(2);
                }

                if (tgl != null)
                {
                    var img = tgl.Content as Image;
                    if (img != null)
                    {
                        SetImageSource(img);
                    }

                    tgl.Style = (Style)FindResource("SageSimpleToggleButtonStyle");
                    tgl.Margin = new Thickness(2);
                }

                if (menu != null && menu.Items.Count > 0 && menu.Items[0] is MenuItem)
                {
                    menu.Style = (Style)FindResource("SageSecondaryMenuButtonStyle");
                    menu.HorizontalContentAlignment = HorizontalAlignment.Center;
                    var mnuItem = menu.Items[0] as MenuItem;
                    mnuItem.HorizontalAlignment = HorizontalAlignment.Stretch;

                    mnuItem.Style = (Style)FindResource("SageSimpleMenuItemStyle");

                    if (mnuItem.Header != null)
                    {
                        var p = mnuItem.Header as StackPanel;
                        if (p != null && p.Children != null)
                        {
                            p.HorizontalAlignment = HorizontalAlignment.Stretch;
                            p.Style = null;

                            foreach (var child in p.Children)
                            {
                                var img = child as Image;
                                if (img != null)
                                {
                                    SetImageSource(img);
                                }
                            }
                        }
                    }
                }

                if (slider != null)
                {
                    // Clearing the slider's style brings back its default look.
                    slider.Style = null;
                }
            }
        }

        /// <summary>
        /// Swaps an image for the file of the same name in the control assembly's
        /// ReportingTheme/Images resources. Only the last URI segment is kept, so a source ending
        /// in "/Print.png" becomes ReportingTheme/Images/Print.png. Sources that are not
        /// BitmapImages or have no URI are left as they are.
        /// </summary>
        private static void SetImageSource(Image img)
        {
            if (img.Source == null)
            {
                return;
            }

            var bi = img.Source as BitmapImage;
            if (bi == null)
            {
                return;
            }

            if (bi.UriSource == null)
            {
                return;
            }

            var img_name = bi.UriSource.ToString();

            if (string.IsNullOrEmpty(img_name))
            {
                return;
            }

            string[] src = img_name.Split('/');

            img_name = "pack://application:,,,/Renlarex.Shared.ReportViewerControl;component/ReportingTheme/Images/" + src[src.Length - 1];

            try
            {
                // If no resource has that name, loading throws and the image is blanked, as the
                // existing comment says.
                img.Source = new BitmapImage(new Uri(img_name));
            }
            catch
            {
                //Unbekanntes Pictogramm -> setze auf leer
                img.Source = null;
            }
        }

        /// <summary>
        /// The sender is the export service the user chose in the viewer; anything else is ignored.
        /// An empty path makes ExportReport start in the saved output folder, show the save dialog
        /// and remember the chosen folder.
        /// </summary>
        private void MainStiWpfViewerProcessExport(object sender, EventArgs e)
        {
            var exportService = sender as StiExportService;
            if (exportService == null)
            {
                return;
            }

            ExportReport(exportService, string.Empty, true, false);
        }

        /// <summary>
        /// Stock print button: without a view model the event is left unhandled; otherwise it is
        /// marked handled and printing is set up and run through the view model.
        /// </summary>
        private void MainStiWpfViewerReportPrint(object sender, RoutedEventArgs e)
        {
            if (ViewModel == null)
            {
                return;
            }

            e.Handled = true;

            try
            {
                ViewModel.InitPrinting();
                ViewModel.PrintReport();
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        private static void MainStiWpfViewerPageGoTo(object sender, RoutedEventArgs e)
        {
        }

        

        private void MnuSearchOnClick(object sender, RoutedEventArgs routedEventArgs)
        {
            try
            {
                // Enables the find tool and moves keyboard focus into its search box.
                MainStiWpfViewer.InvokeToolFindEnable();
                MainStiWpfViewer.FocusFind();
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        private void MnuThumbsOnUnchecked(object sender, RoutedEventArgs routedEventArgs)
        {
            try
            {
                // Only switches the viewer's thumbnails; the menu check state is resynchronised
                // when the menu next opens.
                MainStiWpfViewer.InvokeThumbnailsDisable();
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        private void MnuThumbsOnChecked(object sender, RoutedEventArgs routedEventArgs)
        {
            try
            {
                MainStiWpfViewer.InvokeThumbnailsEnable();
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        private void MnuFullscreenOnClick(object sender, RoutedEventArgs routedEventArgs)
        {
            try
            {
                MainStiWpfViewer.InvokeFullScreen();
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }
        
        /// <summary>
        /// Opens the save menu directly below the save button, half a unit lower.
        /// </summary>
        private void BtnSaveOnContextMenuOpening(object sender, RoutedEventArgs routedEventArgs)
        {
            var control = sender as ContextMenu;
            if (control == null)
            {
                return;
            }

            try
            {
                control.PlacementTarget = _btnSave;
                control.Placement = System.Windows.Controls.Primitives.PlacementMode.Bottom;
                control.HorizontalOffset = 0;
                control.VerticalOffset = 0.5;
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Opens the hamburger menu below its button, 3 units right and 1 down.
        /// </summary>
        private void BtnMenuOnContextMenuOpening(object sender, RoutedEventArgs e)
        {
            var control = sender as ContextMenu;
            if (control == null)
            {
                return;
            }

            try
            {
                control.PlacementTarget = _btnMenu;
                control.Placement = System.Windows.Controls.Primitives.PlacementMode.Bottom;
                control.HorizontalOffset = 3;
                control.VerticalOffset = 1;
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Also called by F12 with _btnMenu as sender. Before toggling, the thumbnails item's check
        /// mark is synchronised with the viewer, which may raise its Checked or Unchecked handler.
        /// </summary>
        private void BtnMenuOnClick(object sender, RoutedEventArgs e)
        {
            var btn = sender as Button;
            if (btn == null)
            {
                return;
            }

            if (btn.ContextMenu == null)
            {
                return;
            }

            try
            {
                foreach (var item in btn.ContextMenu.Items)
                {
                    var mnu = item as MenuItem;

                    if (mnu == null)
                    {
                        continue;
                    }

                    switch (mnu.Name)
                    {
                        case "mnuThumbs":
                            mnu.IsChecked = MainStiWpfViewer.IsThumbnailsActivated;

                            break;
                    }
                }

                btn.ContextMenu.PlacementTarget = btn;
                // Toggles, so a second click or F12 closes the menu again.
                btn.ContextMenu.IsOpen = !btn.ContextMenu.IsOpen;
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Static and driven only by the sender: any Button with a context menu gets it toggled
        /// below itself; Ctrl+S passes _btnSave.
        /// </summary>
        private static void BtnSaveOnClick(object sender, RoutedEventArgs routedEventArgs)
        {
            var btn = sender as Button;
            if (btn == null)
            {
                return;
            }

            if (btn.ContextMenu == null)
            {
                return;
            }

            try
            {
                btn.ContextMenu.PlacementTarget = btn;
                btn.ContextMenu.IsOpen = !btn.ContextMenu.IsOpen;
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Needs both a view model and a Report; the view model builds and sends the e-mail.
        /// </summary>
        private void BtnEmailOnClick(object sender, RoutedEventArgs e)
        {
            if (ViewModel == null)
            {
                return;
            }

            if (Report == null)
            {
                return;
            }

            try
            {
                ViewModel.SendViaEmail(Report, true);
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Runs only while thumbnails are enabled. The rebuild is queued at ApplicationIdle so it
        /// starts after layout has settled.
        /// </summary>
        private void ScrollViewerOnSizeChanged(object sender, SizeChangedEventArgs e)
        {
            try
            {
                if (MainStiWpfViewer == null)
                {
                    return;
                }

                if (!MainStiWpfViewer.IsThumbnailsEnabled)
                {
                    return;
                }

                Dispatcher.BeginInvoke(DispatcherPriority.ApplicationIdle, new RoutedEventHandler((o, args) =>
                {
                    RefreshThumbsStep1();
                }), this, new RoutedEventArgs());
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// First step: turn thumbnails off, then queue the second step as a separate idle callback
        /// so the viewer processes the change before they are turned on again.
        /// </summary>
        private void RefreshThumbsStep1()
        {
            try
            {
                if (MainStiWpfViewer == null)
                {
                    return;
                }

                MainStiWpfViewer.InvokeThumbnailsDisable();

                Dispatcher.BeginInvoke(DispatcherPriority.ApplicationIdle, new RoutedEventHandler((o, args) =>
                {
                    RefreshThumbsStep2();
                }), this, new RoutedEventArgs());
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        private void RefreshThumbsStep2()
        {
            try
            {
                if (MainStiWpfViewer == null)
                {
                    return;
                }

                // Waits 100 ms on the UI thread before switching thumbnails back on; the window
                // does not respond during that time.
                Thread.Sleep(100);

                MainStiWpfViewer.InvokeThumbnailsEnable();
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }
        
        
        /// <summary>
        /// Exports the report with the given service and returns the file written, or an empty
        /// string when nothing was exported or any step failed. It shows a save dialog or writes
        /// straight into path, picks the exact format, passes the file to the view model and, when
        /// path was empty, remembers the chosen folder.
        /// </summary>
        private string ExportReport(StiExportService service, string path, bool showFileSaveDialog, bool view)
        {
            try
            {
                if (ViewModel == null)
                {
                    return string.Empty;
                }

                bool neverSaveToSpecialPath = false;
                // An empty path means the dialog route from ProcessExport: start in the saved
                // output folder and store the chosen folder afterwards.
                if (string.IsNullOrEmpty(path))
                {
                    path = Properties.Settings.Default.OutputPath;
                    neverSaveToSpecialPath = true;
                }

                if (string.IsNullOrEmpty(path))
                {
                    // Falls back to the desktop when no output folder was saved yet.
                    path = Environment.GetFolderPath(Environment.SpecialFolder.Desktop);
                }

                var filter = ReportingLocalizationManager.Get("Filter_allFiles");

                string ext;
                try
                {
                    ext = service.DefaultExtension;
                }
                catch
                {
                    ext = string.Empty;
                }

                try
                {
                    // Puts the service's own type in front of the all-files entry, without "..."
                    // in its name. For example a name "PDF File..." with extension "pdf" gives
                    // "PDF File (*.pdf)|*.pdf|" followed by the all-files filter.
                    filter = string.Format("{0} (*.{1})|*.{1}", service.ExportNameInMenu.Replace("...", ""), ext) + "|" + filter;
                }
                catch
                {
                    filter = ReportingLocalizationManager.Get("Filter_allFiles");
                }

                StiExportFormat format;
                string exportName;
                try
                {
                    format = service.ExportFormat;
                }
                catch
                {
                    // When the service cannot report its format, the image and data services fall
                    // back to known choices, and any other service ends with None and no export.
                    filter = ReportingLocalizationManager.Get("Filter_allFiles");
                    format = StiExportFormat.None;

                    exportName = service.ExportNameInMenu.Replace("...", "");

                    if (service is StiImageExportService)
                    {
                        // Each entry is placed in front, so the dialog lists bmp, emf, gif, jpg,
                        // pcx, png, svg, svgz, tif, then all files.
                        filter = string.Format("{0} (*.{1})|*.{1}", exportName, "tif") + "|" + filter;
                        filter = string.Format("{0} (*.{1})|*.{1}", exportName, "svgz") + "|" + filter;
                        filter = string.Format("{0} (*.{1})|*.{1}", exportName, "svg") + "|" + filter;
                        filter = string.Format("{0} (*.{1})|*.{1}", exportName, "png") + "|" + filter;
                        filter = string.Format("{0} (*.{1})|*.{1}", exportName, "pcx") + "|" + filter;
                        filter = string.Format("{0} (*.{1})|*.{1}", exportName, "jpg") + "|" + filter;
                        filter = string.Format("{0} (*.{1})|*.{1}", exportName, "gif") + "|" + filter;
                        filter = string.Format("{0} (*.{1})|*.{1}", exportName, "emf") + "|" + filter;
                        filter = string.Format("{0} (*.{1})|*.{1}", exportName, "bmp") + "|" + filter;
                        format = StiExportFormat.Image;
                    }
                    else if (service is StiDataExportService)
                    {
                        filter = string.Format("{0} (*.{1})|*.{1}", exportName, "csv") + "|" + filter;
                        format = StiExportFormat.Csv;
                    }
                }

                if (format == StiExportFormat.None)
                {
                    return String.Empty;
                }

                var window = Window.GetWindow(this);
                // The default file name is the report caption cleaned of invalid characters, plus
                // the extension when the service gave one.
                string fileName = ReportViewerViewModel.RemoveInvalidFileNameChars(ViewModel.ReportCaption);

                if (!string.IsNullOrEmpty(ext))
                {
                    fileName = fileName + "." + ext;
                }

                if (showFileSaveDialog)
                {
                    fileName = FileDialogs.GetFileForSaving(window, string.Empty, filter, 0, ext, path, fileName);
                }
                else
                {
                    // Without a dialog the file goes straight into path; an existing file is
                    // deleted first, and if that fails the user gets an error message and nothing
                    // is exported.
                    fileName = Path.Combine(path, fileName);

                    try
                    {
                        if (File.Exists(fileName))
                        {
                            File.Delete(fileName);
                        }
                    }
                    catch (Exception ex)
                    {
                        TraceLog.LogException(ex);

                        MsgBox.Error(window, 
                            string.Format(Properties.Resources.Error_DeleteFile, fileName, Environment.NewLine, ex.Message), 
                            Properties.Resources.Caption_ReportViewer);
                        return string.Empty;
                    }
                }

                // An empty name from the dialog stops the export.
                if (string.IsNullOrEmpty(fileName))
                {
                    return String.Empty;
                }

                // Generic image export picks the exact format from the file extension, checked
                // case-insensitively, with TIFF as default. "report.JPEG" becomes ImageJpeg and an
                // unknown extension stays TIFF; ".svgz" does not end in ".svg", so the two never
                // clash.
                if (format == StiExportFormat.Image)
                {
                    format = StiExportFormat.ImageTiff;

                    if (fileName.ToLower().EndsWith(".bmp"))
                    {
                        format = StiExportFormat.ImageBmp;
                    }

                    if (fileName.ToLower().EndsWith(".png"))
                    {
                        format = StiExportFormat.ImagePng;
                    }

                    if (fileName.ToLower().EndsWith(".gif"))
                    {
                        format = StiExportFormat.ImageGif;
                    }

                    if (fileName.ToLower().EndsWith(".jpg") || fileName.ToLower().EndsWith(".jpeg"))
                    {
                        format = StiExportFormat.ImageJpeg;
                    }

                    if (fileName.ToLower().EndsWith(".tif") || fileName.ToLower().EndsWith(".tiff"))
                    {
                        format = StiExportFormat.ImageTiff;
                    }

                    if (fileName.ToLower().EndsWith(".pcx"))
                    {
                        format = StiExportFormat.ImagePcx;
                    }

                    if (fileName.ToLower().EndsWith(".emf"))
                    {
                        format = StiExportFormat.ImageEmf;
                    }

                    if (fileName.ToLower().EndsWith(".svg"))
                    {
                        format = StiExportFormat.ImageSvg;
                    }

                    if (fileName.ToLower().EndsWith(".svgz"))
                    {
                        format = StiExportFormat.ImageSvgz;
                    }
                }

                if (format == StiExportFormat.None)
                {
                    return String.Empty;
                }

                // Generic data export is written as CSV.
                if (format == StiExportFormat.Data)
                {
                    format = StiExportFormat.Csv;
                }

                // PDF goes through ExportPdf with the view flag; every other format goes through
                // ExportDoc.
                if (format == StiExportFormat.Pdf)
                {
                    ViewModel.ExportPdf(Report, fileName, view);
                }
                else
                {
                    ViewModel.ExportDoc(Report, format, fileName);
                }

                /* Nur im Fileselector eine Änderung der Einstellungen vornehmen */
                if (neverSaveToSpecialPath)
                {
                    // Only the dialog route stores the folder, and only when that folder exists,
                    // so the next dialog opens where the user last saved.
                    FileInfo fi = new FileInfo(fileName);

                    if (fi.Directory != null
                        && Directory.Exists(fi.Directory.FullName))
                    {
                        Properties.Settings.Default.OutputPath = fi.Directory.FullName;
                        Properties.Settings.Default.Save();
                    }
                }

                // AfterExport runs only after a successful export; failures go to the catch and
                // return an empty string.
                ViewModel.AfterExport();

                return fileName;
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }

            return string.Empty;
        }

        /// <summary>
        /// Every exception on the dispatcher is marked handled. Those from the viewer's find
        /// actions are dropped silently; all others go to the view model when one is set, otherwise
        /// they are only swallowed.
        /// </summary>
        private void OnUnhandledException(object sender, DispatcherUnhandledExceptionEventArgs e)
        {
            e.Handled = true;

            // Both checks are needed, because ".StartFind(" does not match a ".StartFindPrevious("
            // frame: the character after StartFind is "P", not "(".
            if (IsFindException(e, ".StartFind("))
            {
                return;
            }

            if (IsFindException(e, ".StartFindPrevious("))
            {
                return;
            }

            if (ViewModel != null)
            {
                ViewModel.OnUnhandledException(sender, e);
            }
        }

        /// <summary>
        /// Looks only at the inner exception's stack trace; the outer exception's trace is ignored.
        /// Any null along the way, or an empty trace, gives false.
        /// </summary>
        private static bool IsFindException(DispatcherUnhandledExceptionEventArgs e, string executedAction)
        {
            if (e == null)
            {
                return false;
            }

            if (e.Exception == null)
            {
                return false;
            }

            if (e.Exception.InnerException == null)
            {
                return false;
            }

            if (string.IsNullOrEmpty(e.Exception.InnerException.StackTrace))
            {
                return false;
            }

            return e.Exception.InnerException.StackTrace.Contains(executedAction);
        }
        /// <summary>
        /// Clears the report viewer and its report.
        /// </summary>
        public void Dispose()
        {
            try
            {
                #region Remove unmanaged

                try
                {
                    // Deletes every subdirectory of the temporary PDF folder, the GUID folders
                    // made by BtnOpenPdfOnClick included. A folder that cannot be deleted is
                    // logged and the loop moves on; a missing base folder makes GetDirectories
                    // throw, which is swallowed.
                    var tmpDirs = Directory.GetDirectories(Constants.CreatePdfTmpPathName());
                    if (tmpDirs != null && tmpDirs.Length > 0)
                    {
                        foreach (var tmpDir in tmpDirs)
                        {
                            try
                            {
                                if (string.IsNullOrEmpty(tmpDir)) { continue; }
                                if (!Directory.Exists(tmpDir)) { continue; }
                                Directory.Delete(tmpDir, true);
                            }
                            catch (Exception ex)
                            {
                                TraceLog.Logger.LogError("Das temporäre Verzeichnis {0} kann nicht gelöscht werden. Es sind noch Dateien geöffnet.", tmpDir);
                                TraceLog.LogException(ex);
                            }
                        }
                    }
                }
                catch
                {
                    // ignored
                }

                #endregion

                #region Timer

                try
                {
                    if (_refreshTimer != null)
                    {
                        // The handler is removed before disposing so a pending firing cannot reach
                        // RefreshTimerOnElapsed afterwards.
                        _refreshTimer.Elapsed -= RefreshTimerOnElapsed;
                        _refreshTimer.Dispose();
                    }

                    _refreshTimer = null;
                }
                catch
                {
                    // ignored
                }

                #endregion Timer

                try
                {
                    // Removes the dispatcher-wide hook added in the constructor, so exceptions on
                    // this thread are no longer swallowed by this control.
                    Dispatcher.UnhandledException -= OnUnhandledException;
                }
                catch
                {
                    // ignored
                }

                #region Report

                try
                {
                    if (Report != null)
                    {
                        // Clears the report's data, data sources and rendered pages before
                        // disposing it.
                        Report.DataStore.Clear();
                        Report.DataSources.Clear();
                        Report.RenderedPages.Clear();
                        Report.Dispose();
                    }

                    // Setting Report to null does not reach the viewer, because ReportChanged
                    // ignores null; the viewer's report is cleared separately below.
                    Report = null;
                }
                catch
                {
                    // ignored
                }

                #endregion Report

                #region MainStiWpfViewer

                try
                {
                    if (MainStiWpfViewer != null)
                    {
                        // Detaches the viewer events subscribed in the constructor and in the
                        // Loaded handler.
                        MainStiWpfViewer.ReportPrint -= MainStiWpfViewerReportPrint;
                        MainStiWpfViewer.PageGoTo -= MainStiWpfViewerPageGoTo;
                        MainStiWpfViewer.ProcessExport -= MainStiWpfViewerProcessExport;

                        MainStiWpfViewer.Loaded -= MainStiWpfViewerLoaded;

                        if (MainStiWpfViewer.Report != null)
                        {
                            MainStiWpfViewer.Report.DataStore.Clear();
                            MainStiWpfViewer.Report.DataSources.Clear();
                            MainStiWpfViewer.Report.RenderedPages.Clear();
                            MainStiWpfViewer.Report.Dispose();
                        }

                        MainStiWpfViewer.Report = null;
                    }

                    // After this, methods that check MainStiWpfViewer for null, such as
                    // EnableDisableButtons and the thumbnail steps, return early; others that use
                    // it directly throw, and the exception is caught and logged.
                    MainStiWpfViewer = null;
                }
                catch
                {
                    // ignored
                }

                #endregion MainStiWpfViewer

                #region Controls

                try
                {
                    _lblStatus = null;

                    if (_btnDesigner != null)
                    {
                        // The stored designer handler is removed and cleared, so Ctrl+E can no
                        // longer call it.
                        if (_btnDesignerEventHandler != null)
                        {
                            _btnDesigner.Click -= _btnDesignerEventHandler;
                        }

                        _btnDesignerEventHandler = null;

                        _btnDesigner = null;
                    }

                    if (_btnOpenPdf != null)
                    {
                        _btnOpenPdf.Click -= BtnOpenPdfOnClick;

                        _btnOpenPdf = null;
                    }

                    if (_btnEmail != null)
                    {
                        _btnEmail.Click -= BtnEmailOnClick;

                        _btnEmail = null;
                    }

                    if (_btnPrintWithSettings != null)
                    {
                        _btnPrintWithSettings.Click -= BtnPrintWithSettingsOnClick;

                        _btnPrintWithSettings = null;
                    }

                    if (_btnMenu != null)
                    {
                        if (_btnMenu.ContextMenu != null)
                        {
                            if (_btnMenu.ContextMenu != null && _btnMenu.ContextMenu.Items != null)
                            {
                                // Only the named options, refresh and printer assignment items are
                                // unhooked here; the other menu items keep their handlers.
                                foreach (var item in _btnMenu.ContextMenu.Items)
                                {
                                    var mnu = item as MenuItem;

                                    if (mnu == null)
                                    {
                                        continue;
                                    }

                                    switch (mnu.Name)
                                    {
                                        case "mnuOptions":
                                            mnu.Click -= BtnOptionsOnClick;
                                            break;

                                        case "mnuRefresh":
                                            mnu.Click -= MnuRefreshOnClick;
                                            break;

                                        case "mnuPrinterAssignment":
                                            mnu.Click -= BtnPrinterAssignmentOnClick;
                                            break;
                                    }
                                }
                            }
                            _btnMenu.ContextMenu.ContextMenuOpening -= BtnMenuOnContextMenuOpening;
                        }

                        _btnMenu.Click -= BtnMenuOnClick;
                    }
                    
                    if (_btnSave != null)
                    {
                        if (_btnSave.ContextMenu != null)
                        {
                            _btnSave.ContextMenu.ContextMenuOpening -= BtnSaveOnContextMenuOpening;
                        }

                        _btnSave.Click -= BtnSaveOnClick;
                    }

                    // Only the event subscription is removed; DataContext keeps the view model.
                    if (ViewModel != null)
                    {
                        ViewModel.OnInitialized -= ViewModelOnInitialized;
                    }
                }
                catch
                {
                    // ignored
                }

                #endregion Controls

                #region TAB Sequenz

                try
                {
                    // The keyboard hook lives on the window, so it is removed there; if the
                    // control is no longer in a window, Dispose ends at this point.
                    PreviewKeyDown -= OnPreviewKeyDown;

                    var window = Window.GetWindow(this);
                    if (window == null)
                    {
                        return;
                    }

                    window.PreviewKeyDown -= OnPreviewKeyDown;
                }
                catch
                {
                    // ignored
                }

                #endregion
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }
    }
}
