// Stand-in for DevExpress.Xpf.Printing, DevExpress.Xpf.DocumentViewer.CommandProvider and
// DevExpress.XtraPrinting.VerticalContentSplitting (DevExpress WPF 16.2 printing): print links with
// their page settings and header/footer templates, the preview window with its command provider
// and toolbar item names, and the export settings attached to template elements. No document is
// built here: CreateDocument does nothing and ExportToPdf throws NotSupportedException.
using System;
using System.Collections.ObjectModel;
using System.Drawing.Printing;
using System.Windows;
using System.Windows.Controls;
using DevExpress.Xpf.Bars;

namespace DevExpress.XtraPrinting
{
    public enum VerticalContentSplitting
    {
        Exact,
        Smart
    }
}

namespace DevExpress.Xpf.DocumentViewer
{
    /// <summary>The commands of a document viewer; Actions customize its toolbar.</summary>
    public class CommandProvider : FrameworkElement
    {
        public CommandProvider()
        {
            Actions = new ObservableCollection<IControllerAction>();
        }

        public ObservableCollection<IControllerAction> Actions { get; private set; }
    }
}

namespace DevExpress.Xpf.Printing
{
    /// <summary>A control that a PrintableControlLink can print.</summary>
    public interface IPrintableControl
    {
    }

    public static class DefaultPreviewBarItemNames
    {
        public const string Open = "bOpen";
        public const string Save = "bSave";
    }

    public class DocumentCommandProvider : DevExpress.Xpf.DocumentViewer.CommandProvider
    {
    }

    public class DocumentPreviewControl : Control
    {
        public DevExpress.Xpf.DocumentViewer.CommandProvider CommandProvider { get; set; }
        public object DocumentSource { get; set; }
    }

    public class DocumentPreviewWindow : Window
    {
        public DocumentPreviewWindow()
        {
            PreviewControl = new DocumentPreviewControl();
            Content = PreviewControl;
        }

        public DocumentPreviewControl PreviewControl { get; private set; }
    }

    public class CreateAreaEventArgs : EventArgs
    {
        public object Data { get; set; }
    }

    public abstract class LinkBase : IDisposable
    {
        public PaperKind PaperKind { get; set; }
        public bool Landscape { get; set; }
        public DevExpress.XtraPrinting.VerticalContentSplitting VerticalContentSplitting { get; set; }

        /// <summary>Builds the pages (asynchronously when buildPagesInBackground); no pages are built here.</summary>
        public void CreateDocument(bool buildPagesInBackground)
        {
        }

        public void ExportToPdf(string filePath)
        {
            throw new NotSupportedException("The printing stand-in cannot write PDF documents.");
        }

        public void Dispose()
        {
        }
    }

    public abstract class TemplatedLink : LinkBase
    {
        public DataTemplate PageHeaderTemplate { get; set; }
        public DataTemplate PageFooterTemplate { get; set; }
    }

    public class PrintableControlLink : TemplatedLink
    {
        public PrintableControlLink(IPrintableControl printableControl)
        {
        }
    }

    public class SimpleLink : TemplatedLink
    {
        public int DetailCount { get; set; }
        public DataTemplate DetailTemplate { get; set; }
        public event EventHandler<CreateAreaEventArgs> CreateDetail;
    }

    public enum TargetType
    {
        None, Text, PageNumber
    }

    public enum PageNumberKind
    {
        Number, NumberOfTotal
    }

    /// <summary>How an element of a print template is exported.</summary>
    public static class ExportSettings
    {
        public static readonly DependencyProperty TargetTypeProperty =
            DependencyProperty.RegisterAttached("TargetType", typeof(TargetType), typeof(ExportSettings), new PropertyMetadata(TargetType.None));
    }

    public static class PageNumberExportSettings
    {
        public static readonly DependencyProperty KindProperty =
            DependencyProperty.RegisterAttached("Kind", typeof(PageNumberKind), typeof(PageNumberExportSettings), new PropertyMetadata(PageNumberKind.Number));

        public static readonly DependencyProperty FormatProperty =
            DependencyProperty.RegisterAttached("Format", typeof(string), typeof(PageNumberExportSettings), new PropertyMetadata(string.Empty));
    }
}
