namespace Renlarex.Shared.ReportViewerControl
{
    using System;
    using System.Windows.Forms;

    /// <summary>
    /// A native window handle as the owner of a Windows Forms dialog.
    /// </summary>
    public class Win32Window : IWin32Window
    {
        public Win32Window(IntPtr handle)
        {
            Handle = handle;
        }

        public IntPtr Handle { get; private set; }
    }
}
