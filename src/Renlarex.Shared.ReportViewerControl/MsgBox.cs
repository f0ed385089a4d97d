/*
 * Shows a modal message and turns the user's choice into a DlgResult, choosing one of three
 * display paths for each call. The public helpers only build a MessageBoxFlags set and pass it to
 * ShowDialog. ShowDialog routes to a WinForms MessageForm when the owner is an IWin32Window, to a
 * custom WPF window when a WPF Application is running, and otherwise to the stock WPF MessageBox.
 * The WinForms and WPF paths log any exception and retry through the stock MessageBox, which
 * returns Abort if it fails too. The WPF path drives the nested view model: Initialize fills
 * labels, details, image and default button, then the window is shown and Result is read after it
 * closes.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Markup;
using System.Windows.Media.Imaging;


namespace Renlarex.Shared.ReportViewerControl
{
    /// <summary>
    /// All public members are static helpers, and no state is kept between calls; each call builds
    /// its own dialog.
    /// </summary>
    public class MsgBox
    {
        /// <summary>
        /// Passes the caller's flags through unchanged, so any mix of button, image and
        /// default-button bits reaches the chosen path; with no image bit set, the WinForms path
        /// shows nothing and returns None.
        /// </summary>
        public static DlgResult Show(object owner, string message, MessageBoxFlags flags, string context = null)
        {
            return ShowDialog(owner, message, null, context, flags);
        }

        /// <summary>
        /// Info, Warning and Error(string) differ only in the preset flag set they pass; none
        /// carries an exception, so details appear only if that preset includes
        /// IncludeCurrentStackTraceAsDetail.
        /// </summary>
        public static DlgResult Info(object owner, string message, string context = null)
        {
            return ShowDialog(owner, message, null, context, MessageBoxFlags.Information);
        }

        /// <summary>
        /// Always shows Yes and No with the question image; any defaultButton other than Yes or No
        /// adds no default bit, which leaves each path to its own rule. Example: defaultButton No
        /// gives QuestionImage | YesButton | NoButton | NoButtonAsDefault.
        /// </summary>
        public static DlgResult Question(object owner, string message, DefaultMessageBoxButton defaultButton,
            string context = null)
        {
            var flags = MessageBoxFlags.QuestionImage | MessageBoxFlags.YesButton | MessageBoxFlags.NoButton;


            switch (defaultButton)
            {
                case DefaultMessageBoxButton.Yes:
                    flags |= MessageBoxFlags.YesButtonAsDefault;
                    break;
                case DefaultMessageBoxButton.No:
                    flags |= MessageBoxFlags.NoButtonAsDefault;
                    break;
            }

            return ShowDialog(owner, message, null, context, flags);
        }

        public static DlgResult Warning(object owner, string message, string context = null)
        {
            return ShowDialog(owner, message, null, context, MessageBoxFlags.Warning);
        }

        public static DlgResult Error(object owner, string message, string context = null)
        {
            return ShowDialog(owner, message, null, context, MessageBoxFlags.Error);
        }

        /// <summary>
        /// Uses the exception's own message as the text and passes the exception on; ex must not be
        /// null, because ex.Message is read before any routing.
        /// </summary>
        public static DlgResult Error(object owner, Exception ex, string context = null)
        {
            return ShowDialog(owner, ex.Message, ex, context, MessageBoxFlags.Error);
        }

        private static DlgResult ShowDialog(object owner, string message, Exception ex, string context,
             MessageBoxFlags flags)
        {
            try
            {
                // A WinForms owner wins even when a WPF Application exists; the stock MessageBox
                // is chosen directly only when there is neither a WinForms owner nor an
                // Application.Current.
                return owner is System.Windows.Forms.IWin32Window
                        ? ShowWinFormsDialog(owner, message, ex, context, flags)
                        : Application.Current != null
                            ? ShowWpfDialog(owner, message, ex, context, flags)
                            : ShowWinDialog(owner, message, ex, context, flags);
            }
            catch (Exception e)
            {
                // The display methods catch their own exceptions, so this branch is reached only
                // by failures thrown outside them.
                TraceLog.LogException(e);
                return DlgResult.None;
            }
        }

        /// <summary>
        /// Returns the button recorded by the view model; closing the window in any way that does
        /// not run CloseDialogCommand with a DlgResult leaves Result at None.
        /// </summary>
        private static DlgResult ShowWpfDialog(object owner, string message, Exception ex, string context,
             MessageBoxFlags flags)
        {
            try
            {
                // A null caption becomes empty, so the empty-title checks in the view model pick a
                // localized default.
                if (string.IsNullOrEmpty(context))
                {
                    context = string.Empty;
                }

                var vm = new VmMessageBox();
                // Initialize must run before showing: it already creates the window through
                // GetView to look up brush resources, so the GetView call below returns that
                // cached instance.
                vm.Initialize(message, ex, context, flags);
                
                var window = vm.GetView();
                var uc = owner as UserControl;


                // A UserControl owner is replaced by its hosting Window; if Window.GetWindow
                // returns null or throws, there is no owner and the dialog is shown topmost.
                if (uc != null)
                {
                    try
                    {
                        owner = Window.GetWindow(uc);
                    }
                    catch
                    {
                        owner = null;
                    }
                }

                // With an owning Window, ownership keeps the dialog above that window, so TopMost
                // is cleared; without an owner, TopMost keeps it above other windows.
                if (owner is Window)
                {
                    window.Owner = (Window)owner;
                    vm.TopMost = false;
                }
                else
                {
                    vm.TopMost = true;
                }

                // Blocks until the window closes; Result has its final value only after this
                // returns.
                window.ShowDialog();
                return vm.Result;
                
            }
            catch (Exception e)
            {
                TraceLog.LogException(e);
                // owner may already be the Window resolved from a UserControl, so the stock box is
                // parented to it; context has already been normalised to empty.
                return ShowWinDialog(owner, message, ex, context, flags);
            }
        }

        /// <summary>
        /// Maps the flags onto MessageForm's typed helpers, then maps the WinForms DialogResult
        /// back to DlgResult.
        /// </summary>
        private static DlgResult ShowWinFormsDialog(object owner, string message, Exception ex, string context,
             MessageBoxFlags flags)
        {
            try
            {
                if (string.IsNullOrEmpty(context))
                {
                    context = string.Empty;
                }

                var result = System.Windows.Forms.DialogResult.None;
                var buttonAsDefaultFlag = DefaultMessageBoxButton.None;

                // When several AsDefault bits are set, the first match in the order No, Yes, Ok,
                // Cancel, Close, Ignore, Retry wins; only the Question branch uses the result.
                if (flags.HasFlag(MessageBoxFlags.NoButtonAsDefault))
                {
                    buttonAsDefaultFlag = DefaultMessageBoxButton.No;
                }
                else if (flags.HasFlag(MessageBoxFlags.YesButtonAsDefault))
                {
                    buttonAsDefaultFlag = DefaultMessageBoxButton.Yes;
                }
                else if (flags.HasFlag(MessageBoxFlags.OkButtonAsDefault))
                {
                    buttonAsDefaultFlag = DefaultMessageBoxButton.Ok;
                }
                else if (flags.HasFlag(MessageBoxFlags.CancelButtonAsDefault))
                {
                    buttonAsDefaultFlag = DefaultMessageBoxButton.Cancel;
                }
                else if (flags.HasFlag(MessageBoxFlags.CloseButtonAsDefault))
                {
                    buttonAsDefaultFlag = DefaultMessageBoxButton.Close;
                }
                else if (flags.HasFlag(MessageBoxFlags.IgnoreButtonAsDefault))
                {
                    buttonAsDefaultFlag = DefaultMessageBoxButton.Ignore;
                }
                else if (flags.HasFlag(MessageBoxFlags.RetryButtonAsDefault))
                {
                    buttonAsDefaultFlag = DefaultMessageBoxButton.Retry;
                }

                // Image bits are checked in the order Error, Warning, Question, Information, and
                // only one helper runs; the button bits of the flags are not passed to MessageForm
                // here.
                if (flags.HasFlag(MessageBoxFlags.ErrorImage))
                {
                    // With an exception, the exception overload is used and the message string is
                    // not passed.
                    result = ex != null ? MessageForm.Error(owner, ex, context) : MessageForm.Error(owner, message, context);
                }
                else if (flags.HasFlag(MessageBoxFlags.WarningImage))
                {
                    result = MessageForm.Warning(owner, message, context);
                }
                else if (flags.HasFlag(MessageBoxFlags.QuestionImage))
                {
                    result = MessageForm.Question(owner, message, buttonAsDefaultFlag, context);
                }
                else if (flags.HasFlag(MessageBoxFlags.InformationImage))
                {
                    result = MessageForm.Info(owner, message, context);
                }

                // Only Cancel, No, OK and Yes have counterparts; Abort, Retry, Ignore and None all
                // become DlgResult.None.
                switch (result)
                {
                    case System.Windows.Forms.DialogResult.Cancel:
                        return DlgResult.Cancel;

                    case System.Windows.Forms.DialogResult.No:
                        return DlgResult.No;

                    case System.Windows.Forms.DialogResult.OK:
                        return DlgResult.OK;

                    case System.Windows.Forms.DialogResult.Yes:
                        return DlgResult.Yes;

                    default:
                        return DlgResult.None;
                }
            }
            catch (Exception e)
            {
                TraceLog.LogException(e);
                return ShowWinDialog(owner, message, ex, context, flags);
            }
        }

        /// <summary>
        /// Last-resort path through the stock WPF MessageBox; it shows only OK, or Yes/No for the
        /// question image, and returns Abort when MessageBox.Show itself throws.
        /// </summary>
        private static DlgResult ShowWinDialog(object owner, string message, Exception ex, string context,
            MessageBoxFlags flags)
        {
            try
            {
                if (string.IsNullOrEmpty(context))
                {
                    context = string.Empty;
                }

                // Defaults of OK and Asterisk stay in place for flags that have no Error, Warning
                // or Question image bit.
                var button = MessageBoxButton.OK;
                var image = MessageBoxImage.Asterisk;
                var defaultButton = MessageBoxResult.None;

                // Default-button priority here is No, Cancel, Yes; the other AsDefault bits have
                // no effect on this path.
                if (flags.HasFlag(MessageBoxFlags.NoButtonAsDefault))
                {
                    defaultButton = MessageBoxResult.No;
                }
                else if (flags.HasFlag(MessageBoxFlags.CancelButtonAsDefault))
                {
                    defaultButton = MessageBoxResult.Cancel;
                }
                else if (flags.HasFlag(MessageBoxFlags.YesButtonAsDefault))
                {
                    defaultButton = MessageBoxResult.Yes;
                }

                // Each image branch replaces an empty context with a localized caption and picks
                // the matching MessageBoxImage.
                if (flags.HasFlag(MessageBoxFlags.ErrorImage))
                {
                    if (string.IsNullOrEmpty(context))
                    {
                        context = ReportingLocalizationManager.Get("Caption_Error");
                    }
                    
                    // The exception's message replaces whatever text was passed in.
                    if (ex != null)
                    {
                        message = ex.Message;
                    }

                    image = MessageBoxImage.Error;
                }
                else if (flags.HasFlag(MessageBoxFlags.WarningImage))
                {
                    if (string.IsNullOrEmpty(context))
                    {
                        context = ReportingLocalizationManager.Get("Caption_Warnung");
                    }

                    image = MessageBoxImage.Warning;
                }
                else if (flags.HasFlag(MessageBoxFlags.QuestionImage))
                {
                    if (string.IsNullOrEmpty(context))
                    {
                        context = ReportingLocalizationManager.Get("Caption_Question");
                    }

                    image = MessageBoxImage.Question;
                    // Questions are the only two-button case; Yes becomes the default when no No,
                    // Cancel or Yes default bit was found.
                    button = MessageBoxButton.YesNo;

                    if (defaultButton == MessageBoxResult.None)
                    {
                        defaultButton = MessageBoxResult.Yes;
                    }
                }
                else if (string.IsNullOrEmpty(context))
                {
                    // Information and any other flags get the hint caption and keep OK with the
                    // Asterisk image.
                    context = ReportingLocalizationManager.Get("Caption_Hint");
                }

                // The owner overload is used only for a WPF Window; any other owner, including
                // null, gives an unowned box.
                var result = !(owner is Window)
                    ? MessageBox.Show(message, context, button, image, defaultButton)
                    : MessageBox.Show((Window) owner, message, context, button, image, defaultButton);

                switch (result)
                {
                    case MessageBoxResult.Cancel:
                        return DlgResult.Cancel;

                    case MessageBoxResult.No:
                        return DlgResult.No;

                    case MessageBoxResult.OK:
                        return DlgResult.OK;

                    case MessageBoxResult.Yes:
                        return DlgResult.Yes;

                    default:
                        return DlgResult.None;
                }
            }
            catch (Exception e)
            {
                TraceLog.LogException(e);
                return DlgResult.Abort;
            }
        }

        /// <summary>
        /// Bindable state for the DlgMessageBox view: a label and visibility for each button, image
        /// and brush, title, message, optional details, and commands to close and to copy. Close
        /// clears _window, so a later GetView would build a new window.
        /// </summary>
        private class VmMessageBox : System.ComponentModel.INotifyPropertyChanged,
            System.ComponentModel.INotifyPropertyChanging
        {
            private DefaultMessageBoxButton _defaultButton;

            private string _dialogTitle = string.Empty;

            private string _message = string.Empty;

            /// <summary>
            /// Starts true, so the dialog is topmost unless ShowWpfDialog clears it for an owned
            /// window.
            /// </summary>
            private bool _topMost = true;

            private bool _okVisible;

            private string _okLabel;

            private bool _yesVisible;

            private string _yesLabel;

            private bool _noVisible;

            private string _noLabel;

            private bool _cancelVisible;

            private string _cancelLabel;

            private bool _ignoreVisible;

            private string _ignoreLabel;

            private bool _closeVisible;

            private string _closeLabel;

            private bool _retryVisible;

            private string _retryLabel;
                        
            private string _details = string.Empty;

            /// <summary>
            /// Holds Information until Initialize assigns the caller's flags.
            /// </summary>
            private MessageBoxFlags _messageBoxFlags = MessageBoxFlags.Information;

            private bool _copyMessageToClipboardVisible;

            private bool _expanderVisible;

            private BitmapImage _image;

            private System.Windows.Media.Brush _imageBackground;

            private readonly ICommand _copyMessageToClipboardCommand;

            private readonly ICommand _closeDialogCommand;

            /// <summary>
            /// The lazily created view: GetView sets it, Close clears it, and InitializeInternal
            /// uses it for resource lookups.
            /// </summary>
            private Window _window;
            
            public event System.ComponentModel.PropertyChangingEventHandler PropertyChanging;

            public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

            /// <summary>
            /// Set to None in the constructor and changed only by Close with a DlgResult parameter;
            /// it raises no change notification.
            /// </summary>
            public DlgResult Result { get; private set; }
            
            public DefaultMessageBoxButton DefaultButton
            {
                get { return _defaultButton; }
                set { this.SetValue(ref _defaultButton, value); }
            }

            public string DialogTitle
            {
                get { return _dialogTitle; }
                set { this.SetValue(ref _dialogTitle, value); }
            }

            public string Message
            {
                get { return _message; }
                set { this.SetValue(ref _message, value); }
            }

            public bool TopMost
            {
                get { return _topMost; }
                set { this.SetValue(ref _topMost, value); }
            }

            public string Details
            {
                get { return _details; }
                set { this.SetValue(ref _details, value); }
            }

            public MessageBoxFlags MessageBoxFlags
            {
                get { return _messageBoxFlags; }
                set { this.SetValue(ref _messageBoxFlags, value); }
            }

            public bool OkVisible
            {
                get { return _okVisible; }
                set { this.SetValue(ref _okVisible, value); }
            }

            public string OkLabel
            {
                get { return _okLabel; }
                set { this.SetValue(ref _okLabel, value); }
            }

            public bool YesVisible
            {
                get { return _yesVisible; }
                set { this.SetValue(ref _yesVisible, value); }
            }

            public string YesLabel
            {
                get { return _yesLabel; }
                set { this.SetValue(ref _yesLabel, value); }
            }

            public bool NoVisible
            {
                get { return _noVisible; }
                set { this.SetValue(ref _noVisible, value); }
            }

            public string NoLabel
            {
                get { return _noLabel; }
                set { this.SetValue(ref _noLabel, value); }
            }

            public bool CancelVisible
            {
                get { return _cancelVisible; }
                set { this.SetValue(ref _cancelVisible, value); }
            }

            public string CancelLabel
            {
                get { return _cancelLabel; }
                set { this.SetValue(ref _cancelLabel, value); }
            }

            public bool IgnoreVisible
            {
                get { return _ignoreVisible; }
                set { this.SetValue(ref _ignoreVisible, value); }
            }
            
            public string IgnoreLabel
            {
                get { return _ignoreLabel; }
                set { this.SetValue(ref _ignoreLabel, value); }
            }

            public bool CloseVisible
            {
                get { return _closeVisible; }
                set { this.SetValue(ref _closeVisible, value); }
            }

            public string CloseLabel
            {
                get { return _closeLabel; }
                set { this.SetValue(ref _closeLabel, value); }
            }

            public bool RetryVisible
            {
                get { return _retryVisible; }
                set { this.SetValue(ref _retryVisible, value); }
            }
            
            public string RetryLabel
            {
                get { return _retryLabel; }
                set { this.SetValue(ref _retryLabel, value); }
            }

            public bool CopyMessageToClipboardVisible
            {
                get { return _copyMessageToClipboardVisible; }
                set { this.SetValue(ref _copyMessageToClipboardVisible, value); }
            }

            public bool ExpanderVisible
            {
                get { return _expanderVisible; }
                set { this.SetValue(ref _expanderVisible, value); }
            }

            /// <summary>
            /// Reads the localized text on every get and has no setter, so it never raises a
            /// notification.
            /// </summary>
            public string TechnicalDetailsLabel
            {
                get { return ReportingLocalizationManager.Get("Caption_TechnicalDetails"); }
            }

            public BitmapImage Image
            {
                get { return _image; }
                set { this.SetValue(ref _image, value); }
            }

            public System.Windows.Media.Brush ImageBackground
            {
                get { return _imageBackground; }
                set { this.SetValue(ref _imageBackground, value); }
            }

            public ICommand CopyMessageToClipboardCommand
            {
                get { return _copyMessageToClipboardCommand; }
            }

            public ICommand CloseDialogCommand
            {
                get { return _closeDialogCommand; }
            }

            /// <summary>
            /// Raises PropertyChanging, stores the value, then raises PropertyChanged on every
            /// assignment, whether or not the value differs. CallerMemberName fills propertyName,
            /// e.g. "Message" from the Message setter. Handlers are copied to locals so an
            /// unsubscribe between the null check and the call cannot leave a null delegate.
            /// </summary>
            private void SetValue<T>(ref T oldValue, T newValue,
                [System.Runtime.CompilerServices.CallerMemberName] string propertyName = "")
            {
                var changingEvent = PropertyChanging;

                if (changingEvent != null)
                {
                    changingEvent(this, new System.ComponentModel.PropertyChangingEventArgs(propertyName));
                }

                oldValue = newValue;

                var changedEvent = PropertyChanged;

                if (changedEvent != null)
                {
                    changedEvent(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
                }
            }

            /// <summary>
            /// Commands are created once: copying is enabled only while Message is non-empty, and
            /// closing is always enabled.
            /// </summary>
            public VmMessageBox()
            {
                _copyMessageToClipboardCommand = new ExecutionCommand(ExecuteCopyMessageToClipboard,
                    CanExecuteCopyMessageToClipboard);
                _closeDialogCommand = new ExecutionCommand(Close, CanClose);
                Result = DlgResult.None;
            }

            public Window GetView()
            {
                // Creates the DlgMessageBox bound to this instance on the first call and returns
                // the same window until Close clears it.
                return _window ?? (_window = new DlgMessageBox {DataContext = this});
            }

            /// <summary>
            /// Sets labels and message, builds details, then InitializeInternal derives button
            /// visibility, image, title and default button from the flags; the title comes from
            /// context and is replaced only when empty.
            /// </summary>
            public void Initialize(string message, Exception ex, string context,
                MessageBoxFlags messageBoxFlags)
            {
                OkLabel = ReportingLocalizationManager.Get("Caption_OK");
                YesLabel = ReportingLocalizationManager.Get("Caption_Yes");
                NoLabel = ReportingLocalizationManager.Get("Caption_No");
                CancelLabel = ReportingLocalizationManager.Get("Caption_Cancel");
                IgnoreLabel = ReportingLocalizationManager.Get("Caption_Ignore");
                CloseLabel = ReportingLocalizationManager.Get("Caption_Close");
                RetryLabel = ReportingLocalizationManager.Get("Caption_Retry");
                Message = message;
                MessageBoxFlags = messageBoxFlags;

                // Details are built for an exception or for the IncludeCurrentStackTraceAsDetail
                // bit; with only that bit set, the builder stays empty, so the expander and copy
                // button appear with empty details.
                if (ex != null || MessageBoxFlags.HasFlag(MessageBoxFlags.IncludeCurrentStackTraceAsDetail))
                {
                    var sb = new System.Text.StringBuilder();

                    if (ex != null)
                    {
                        // The exception text is repeated only when it differs from the shown
                        // message. Example: Error(owner, ex) passes ex.Message as the message, so
                        // this section is skipped and details begin with the inner-exception
                        // header.
                        if (!string.Equals(ex.Message, message))
                        {
                            sb.Append(ReportingLocalizationManager.Get("Msg_Exception"));
                            sb.Append(Environment.NewLine);
                            sb.Append(ex.Message);
                            sb.Append(Environment.NewLine);
                            sb.Append(Environment.NewLine);
                        }
                        
                        sb.Append(ReportingLocalizationManager.Get("Msg_InnerException"));
                        sb.Append(Environment.NewLine);
                        // Only the direct inner exception's message is shown; a missing inner
                        // exception or stack trace shows the localized not-available text.
                        sb.Append(ex.InnerException != null ? ex.InnerException.Message : ReportingLocalizationManager.Get("Message_NotAvailable"));
                        sb.Append(Environment.NewLine);
                        sb.Append(ReportingLocalizationManager.Get("Msg_StackTrace"));
                        sb.Append(Environment.NewLine);
                        sb.Append(ex.StackTrace ?? ReportingLocalizationManager.Get("Message_NotAvailable"));
                        sb.Append(Environment.NewLine);
                        sb.Append(Environment.NewLine);
                    }

                    Details = sb.ToString();
                    ExpanderVisible = CopyMessageToClipboardVisible = true;
                }
                else
                {
                    ExpanderVisible = CopyMessageToClipboardVisible = false;
                }

                // Assigned last among the inputs so InitializeInternal can test it for emptiness.
                DialogTitle = context;
                InitializeInternal();
            }

            /// <summary>
            /// Builds a pack URI into this assembly's ReportingTheme/Images folder from a file name
            /// without extension, e.g. "Warning" gives .../Images/Warning.png.
            /// </summary>
            private static string GetImagePath(string img)
            {
                return "pack://application:,,,/Renlarex.Shared.ReportViewerControl;component/ReportingTheme/Images/" + img
                       + ".png";
            }

            /// <summary>
            /// Each button is visible exactly when its own button bit is set, independent of the
            /// image bits.
            /// </summary>
            private void InitializeInternal()
            {
                OkVisible = MessageBoxFlags.HasFlag(MessageBoxFlags.OkButton);
                YesVisible = MessageBoxFlags.HasFlag(MessageBoxFlags.YesButton);
                NoVisible = MessageBoxFlags.HasFlag(MessageBoxFlags.NoButton);
                CancelVisible = MessageBoxFlags.HasFlag(MessageBoxFlags.CancelButton);
                IgnoreVisible = MessageBoxFlags.HasFlag(MessageBoxFlags.IgnoreButton);
                CloseVisible = MessageBoxFlags.HasFlag(MessageBoxFlags.CloseButton);
                RetryVisible = MessageBoxFlags.HasFlag(MessageBoxFlags.RetryButton);

                // The window is needed for FindResource below; a missing brush key throws, which
                // ShowWpfDialog catches before falling back to the stock box.
                if (_window == null)
                {
                    _window = GetView();
                }

                // Image bits are tested in the order Error, Warning, Information, Question, and
                // the first match sets the image, background brush and default title. Image and
                // brush keys come from the flag's name text plus a suffix, while the Information
                // branches use the literal InfoMessageBackgroundBrush key.
                if (MessageBoxFlags.HasFlag(MessageBoxFlags.ErrorImage))
                {
                    Image =
                        new BitmapImage(new Uri(GetImagePath(MessageBoxFlags.Error.ToString())));
                    ImageBackground =
                        (System.Windows.Media.SolidColorBrush)
                            _window.FindResource(MessageBoxFlags.Error + "MessageBackgroundBrush");

                    if (string.IsNullOrEmpty(DialogTitle))
                    {
                        DialogTitle = ReportingLocalizationManager.Get("Caption_Error");
                    }
                }
                else if (MessageBoxFlags.HasFlag(MessageBoxFlags.WarningImage))
                {
                    Image =
                        new BitmapImage(new Uri(GetImagePath(MessageBoxFlags.Warning.ToString())));
                    ImageBackground =
                        (System.Windows.Media.SolidColorBrush)
                            _window.FindResource(MessageBoxFlags.Warning + "MessageBackgroundBrush");

                    if (string.IsNullOrEmpty(DialogTitle))
                    {
                        DialogTitle = ReportingLocalizationManager.Get("Caption_Warning");
                    }
                }
                else if (MessageBoxFlags.HasFlag(MessageBoxFlags.InformationImage))
                {
                    Image =
                        new BitmapImage(new Uri(GetImagePath(MessageBoxFlags.Information.ToString())));
                    ImageBackground =
                        (System.Windows.Media.SolidColorBrush)
                            _window.FindResource("InfoMessageBackgroundBrush");

                    if (string.IsNullOrEmpty(DialogTitle))
                    {
                        DialogTitle = ReportingLocalizationManager.Get("Caption_Hint");
                    }
                }
                else if (MessageBoxFlags.HasFlag(MessageBoxFlags.QuestionImage))
                {
                    Image =
                        new BitmapImage(new Uri(GetImagePath(MessageBoxFlags.Question.ToString())));

                    ImageBackground =
                        (System.Windows.Media.SolidColorBrush)
                            _window.FindResource(MessageBoxFlags.Question + "MessageBackgroundBrush");

                    if (string.IsNullOrEmpty(DialogTitle))
                    {
                        DialogTitle = ReportingLocalizationManager.Get("Caption_Question");
                    }
                }
                else
                {
                    // With no image bit, the information picture and brush are used with the
                    // Caption_Information title.
                    Image =
                        new BitmapImage(new Uri(GetImagePath(MessageBoxFlags.Information.ToString())));

                    ImageBackground =
                        (System.Windows.Media.SolidColorBrush)
                            _window.FindResource("InfoMessageBackgroundBrush");

                    if (string.IsNullOrEmpty(DialogTitle))
                    {
                        DialogTitle = ReportingLocalizationManager.Get("Caption_Information");
                    }
                }

                // Priority on this path is Retry, Ignore, Cancel, No, Yes, Ok, Close; with no
                // AsDefault bit the default is None.
                if (MessageBoxFlags.HasFlag(MessageBoxFlags.RetryButtonAsDefault))
                {
                    DefaultButton = DefaultMessageBoxButton.Retry;
                }
                else if (MessageBoxFlags.HasFlag(MessageBoxFlags.IgnoreButtonAsDefault))
                {
                    DefaultButton = DefaultMessageBoxButton.Ignore;
                }
                else if (MessageBoxFlags.HasFlag(MessageBoxFlags.CancelButtonAsDefault))
                {
                    DefaultButton = DefaultMessageBoxButton.Cancel;
                }
                else if (MessageBoxFlags.HasFlag(MessageBoxFlags.NoButtonAsDefault))
                {
                    DefaultButton = DefaultMessageBoxButton.No;
                }
                else if (MessageBoxFlags.HasFlag(MessageBoxFlags.YesButtonAsDefault))
                {
                    DefaultButton = DefaultMessageBoxButton.Yes;
                }
                else if (MessageBoxFlags.HasFlag(MessageBoxFlags.OkButtonAsDefault))
                {
                    DefaultButton = DefaultMessageBoxButton.Ok;
                }
                else if (MessageBoxFlags.HasFlag(MessageBoxFlags.CloseButtonAsDefault))
                {
                    DefaultButton = DefaultMessageBoxButton.Close;
                }
                else
                {
                    DefaultButton = DefaultMessageBoxButton.None;
                }
            }

            /// <summary>
            /// Always enabled, so the close command runs in any dialog state.
            /// </summary>
            public static bool CanClose(object parameter)
            {
                return true;
            }

            /// <summary>
            /// Records a DlgResult passed as the command parameter, leaves Result unchanged for any
            /// other parameter, then closes and drops the window; a second call finds _window null
            /// and does nothing.
            /// </summary>
            public void Close(object parameter)
            {
                if (_window == null)
                {
                    return;
                }

                if (parameter is DlgResult)
                {
                    Result = (DlgResult)parameter;
                }
                
                _window.Close();
                _window = null;
            }

           

            private bool CanExecuteCopyMessageToClipboard(object parameter)
            {
                return string.IsNullOrEmpty(Message) == false;
            }

            private void ExecuteCopyMessageToClipboard(object parameter)
            {
                // Copies the message and details joined by a newline; with empty details, the text
                // ends in that newline.
                Clipboard.SetText(Message + Environment.NewLine + Details);
            }
        }
    }
}
