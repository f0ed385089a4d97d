/*
 * Each public method chooses buttons, icon, default button and a caption key, and all of them end
 * in Show, which returns the button the user pressed. Show parents the box to owner only when
 * owner is an IWin32Window.
 */
namespace Renlarex.Shared.ReportViewerControl
{
    using System;
    using System.Text;
    using System.Windows.Forms;

    /// <summary>
    /// The Windows Forms message boxes of <see cref="MsgBox"/>: error (with the details of an
    /// exception), warning, question (Yes/No with the given default) and information, captioned
    /// with the context or, without one, with the kind of message.
    /// </summary>
    internal static class MessageForm
    {
        /// <summary>
        /// Appends each inner exception of the chain after a blank line with a localized prefix; an
        /// exception with one inner gives the outer message, two line breaks, the prefix and the
        /// inner message.
        /// </summary>
        public static DialogResult Error(object owner, Exception ex, string context)
        {
            var text = new StringBuilder(ex.Message);
            var inner = ex.InnerException;
            while (inner != null)
            {
                text.AppendLine().AppendLine().Append(ReportingLocalizationManager.Get("Msg_InnerException")).Append(inner.Message);
                inner = inner.InnerException;
            }
            return Show(owner, text.ToString(), Caption(context, "Caption_Error"), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1);
        }

        public static DialogResult Error(object owner, string message, string context)
        {
            return Show(owner, message, Caption(context, "Caption_Error"), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1);
        }

        public static DialogResult Warning(object owner, string message, string context)
        {
            return Show(owner, message, Caption(context, "Caption_Warning"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1);
        }

        public static DialogResult Question(object owner, string message, DefaultMessageBoxButton defaultButton, string context)
        {
            // Any value other than No makes Yes the default button.
            var button = defaultButton == DefaultMessageBoxButton.No ? MessageBoxDefaultButton.Button2 : MessageBoxDefaultButton.Button1;
            return Show(owner, message, Caption(context, "Caption_Question"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, button);
        }

        public static DialogResult Info(object owner, string message, string context)
        {
            return Show(owner, message, Caption(context, "Caption_Information"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1);
        }

        private static string Caption(string context, string captionKey)
        {
            // A given context always wins; null or empty falls back to the localized caption of
            // the kind.
            return string.IsNullOrEmpty(context) ? ReportingLocalizationManager.Get(captionKey) : context;
        }

        private static DialogResult Show(object owner, string message, string caption, MessageBoxButtons buttons, MessageBoxIcon icon, MessageBoxDefaultButton defaultButton)
        {
            // Any other owner, null included, shows the box without a parent window.
            var window = owner as IWin32Window;
            return window != null
                ? MessageBox.Show(window, message, caption, buttons, icon, defaultButton)
                : MessageBox.Show(message, caption, buttons, icon, defaultButton);
        }
    }
}
