// Stand-in for the DevExpress 16.2 rich text editor (DevExpress.Xpf.RichEdit,
// DevExpress.XtraRichEdit.API.Native/.Layout/.Export, DevExpress.Office and DevExpress.Services): the
// WPF rich edit control with its document, positions, ranges and services, the HTML content
// converter, the document layout types and the exporter options. No document is parsed, laid out
// or rendered here: the control's document is empty.
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using DevExpress.Office.Utils;
using DevExpress.XtraRichEdit.API.Native;

namespace DevExpress.Office.Utils
{
    public class OfficeImage
    {
    }

    public static class Units
    {
        /// <summary>Converts document units (1/300 inch) to pixels at the given resolution.</summary>
        public static float DocumentsToPixels(float value, float dpi)
        {
            return value * dpi / 300f;
        }
    }
}

namespace DevExpress.Office
{
    public enum DocumentUnit
    {
        Document, Inch, Millimeter, Centimeter, Point
    }
}

namespace DevExpress.Office.Services
{
    public interface IUriProvider
    {
        string CreateCssUri(string rootUri, string styleText, string relativeUri);
        string CreateImageUri(string rootUri, OfficeImage image, string relativeUri);
    }

    public interface IUriProviderService
    {
        void RegisterProvider(IUriProvider provider);
    }
}

namespace DevExpress.Services
{
    public interface IKeyboardHandlerService
    {
        void OnKeyDown(System.Windows.Forms.KeyEventArgs e);
        void OnKeyPress(System.Windows.Forms.KeyPressEventArgs e);
        void OnKeyUp(System.Windows.Forms.KeyEventArgs e);
    }

    public interface IMouseHandlerService
    {
    }
}

namespace DevExpress.XtraRichEdit
{
    public enum DocumentCapability
    {
        Default, Disabled, Enabled, Hidden
    }
}

namespace DevExpress.XtraRichEdit.API.Native
{
    public class DocumentPosition
    {
        private readonly int _position;

        public DocumentPosition(int position) { _position = position; }

        public int ToInt() { return _position; }
    }

    public class DocumentRange
    {
        public DocumentRange(DocumentPosition start, int length)
        {
            Start = start;
            Length = length;
        }

        public DocumentPosition Start { get; private set; }
        public int Length { get; private set; }
    }

    public class SubDocument
    {
        public SubDocument()
        {
            CaretPosition = new DocumentPosition(0);
            Selection = new DocumentRange(CaretPosition, 0);
        }

        public DocumentPosition CaretPosition { get; set; }
        public DocumentRange Selection { get; set; }
    }

    public class Document : SubDocument
    {
    }
}

namespace DevExpress.XtraRichEdit.API.Layout
{
    public class LayoutPageArea
    {
    }

    public class DocumentLayout
    {
    }
}

namespace DevExpress.XtraRichEdit.Export
{
    public class HtmlDocumentExporterOptions
    {
    }
}

namespace DevExpress.Xpf.RichEdit
{
    public class RichEditControl : Control
    {
        private readonly Dictionary<Type, object> _services = new Dictionary<Type, object>();

        public RichEditControl()
        {
            Document = new Document();
        }

        public Document Document { get; private set; }

        public T GetService<T>() where T : class
        {
            object service;
            return _services.TryGetValue(typeof(T), out service) ? (T)service : null;
        }

        public void ReplaceService<T>(T newService) where T : class
        {
            _services[typeof(T)] = newService;
        }
    }

    public class RichEditDocumentContent
    {
    }

    /// <summary>Converts between HTML text and a rich edit control's document.</summary>
    public class HtmlToContentConverter
    {
        protected virtual RichEditDocumentContent ConvertToContent(object value) { return new RichEditDocumentContent(); }
        protected virtual object ConvertToTargetType(RichEditControl control) { return null; }
    }

    public class PopupMenuShowingEventArgs : RoutedEventArgs
    {
    }
}
