using System.Windows;

namespace Renlarex.Shared.ReportViewerControl
{
    /// <summary>
    /// Interaction logic for DlgMessageBox.xaml
    /// </summary>
    public partial class DlgMessageBox : Window
    {
        /// <summary>
        /// All buttons come from XAML; this window adds no logic of its own.
        /// </summary>
        public DlgMessageBox()
        {
            // Must run first: named controls like BtnOk stay null until it returns.
            InitializeComponent();
        }
    }
}
