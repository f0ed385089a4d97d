namespace Renlarex.Shared.ReportViewerControl
{
    using System.Windows.Forms;

    /// <summary>
    /// The viewer options dialog (<see cref="VwOptionsForm"/>) for a report viewer; the form loads
    /// and saves the options itself.
    /// </summary>
    public class VwOptionsViewModel
    {
        public VwOptionsViewModel(ReportViewerViewModel viewModel)
        {
            ViewModel = viewModel;
        }

        public ReportViewerViewModel ViewModel { get; private set; }

        public Form GetView()
        {
            return new VwOptionsForm();
        }
    }
}
