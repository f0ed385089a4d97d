namespace Renlarex.Shared.ReportViewerControl
{
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Media;

    /// <summary>
    /// The wait indicator the report viewer lays over its page while a report is loading: a
    /// running bar, or on a terminal server client (where animations are costly) a still one,
    /// with an optional message below it.
    /// </summary>
    public class WaitGraphic : UserControl
    {
        public WaitGraphic(bool showMessage, bool isTerminalServerClient, string message = "")
        {
            var panel = new StackPanel
            {
                HorizontalAlignment = HorizontalAlignment.Center,
                VerticalAlignment = VerticalAlignment.Center
            };
            panel.Children.Add(new ProgressBar
            {
                Width = 160,
                Height = 12,
                IsIndeterminate = !isTerminalServerClient,
                Value = isTerminalServerClient ? 50 : 0
            });
            if (showMessage)
                panel.Children.Add(new TextBlock { Text = message ?? string.Empty, Margin = new Thickness(0, 8, 0, 0), HorizontalAlignment = HorizontalAlignment.Center });

            Background = new SolidColorBrush(Color.FromArgb(0x80, 0xFF, 0xFF, 0xFF));
            Content = panel;
        }
    }
}
