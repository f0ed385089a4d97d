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
        public string Uri { get; set; }
    }

    public static class Units
    {
        /// <summary>Converts a point in document units (1/300 inch) to pixels at the given resolution.</summary>
        public static System.Drawing.Point DocumentsToPixels(System.Drawing.Point value, float dpiX, float dpiY)
        {
            return new System.Drawing.Point((int)(value.X * dpiX / 300f), (int)(value.Y * dpiY / 300f));
        }

        /// <summary>Converts a rectangle in document units (1/300 inch) to pixels at the given resolution.</summary>
        public static System.Drawing.Rectangle DocumentsToPixels(System.Drawing.Rectangle value, float dpiX, float dpiY)
        {
            return new System.Drawing.Rectangle((int)(value.X * dpiX / 300f), (int)(value.Y * dpiY / 300f),
                (int)(value.Width * dpiX / 300f), (int)(value.Height * dpiY / 300f));
        }
    }
}

namespace DevExpress.Office
{
    public enum DocumentUnit
    { Document }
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
    { Default, Disabled, Hidden }
}

namespace DevExpress.XtraRichEdit.API.Native
{
    public class DocumentPosition
    {
        private readonly int _position;

        public DocumentPosition(int position) { _position = position; }

        public int ToInt() { return _position; }

        public SubDocument BeginUpdateDocument() { return Document; }
        public void EndUpdateDocument(SubDocument document) { }
        internal SubDocument Document { get; set; }

        public static bool operator ==(DocumentPosition a, DocumentPosition b)
        {
            if (ReferenceEquals(a, b)) return true;
            if (ReferenceEquals(a, null) || ReferenceEquals(b, null)) return false;
            return a._position == b._position;
        }

        public static bool operator !=(DocumentPosition a, DocumentPosition b) { return !(a == b); }
        public override bool Equals(object obj) { return this == obj as DocumentPosition; }
        public override int GetHashCode() { return _position; }
    }

    public class CharacterProperties
    {
        public string FontName { get; set; }
        public float? FontSize { get; set; }
    }

    public class DocumentRange
    {
        public DocumentRange(DocumentPosition start, int length)
        {
            Start = start;
            Length = length;
        }

        public DocumentPosition Start { get; private set; }
        public DocumentPosition End { get { return new DocumentPosition(Start.ToInt() + Length) { Document = Start.Document }; } }
        public int Length { get; private set; }
    }

    /// <summary>A document part; here it holds no text, so all ranges are empty.</summary>
    public class SubDocument
    {
        public SubDocument()
        {
            CaretPosition = new DocumentPosition(0) { Document = this };
            Selection = new DocumentRange(CaretPosition, 0);
            DefaultCharacterProperties = new CharacterProperties();
        }

        public DocumentPosition CaretPosition { get; set; }
        public DocumentRange Selection { get; set; }
        public DocumentRange Range { get { return new DocumentRange(new DocumentPosition(0) { Document = this }, 0); } }
        public int Length { get { return 0; } }
        public CharacterProperties DefaultCharacterProperties { get; private set; }
        public string RtfText { get; set; }

        public void BeginUpdate() { }
        public void EndUpdate() { }
        /// <summary>
        /// The returned properties are a new empty object unrelated to the range, and ending the
        /// update applies nothing; in the library they carry the range's character formatting and
        /// changes take effect on EndUpdateCharacters.
        /// </summary>
        public CharacterProperties BeginUpdateCharacters(DocumentRange range) { return new CharacterProperties(); }
        public void EndUpdateCharacters(CharacterProperties properties) { }
        public void Delete(DocumentRange range) { }
        public void SelectAll() { Selection = Range; }

        /// <summary>
        /// Gives an empty string for any range, provider and options, where the library exports the
        /// range's content as HTML.
        /// </summary>
        public string GetHtmlText(DocumentRange range, DevExpress.Office.Services.IUriProvider provider, DevExpress.XtraRichEdit.Export.HtmlDocumentExporterOptions options)
        {
            return string.Empty;
        }

        /// <summary>
        /// Inserts nothing and returns an empty range at pos, where the library inserts the markup
        /// and returns the range it now covers.
        /// </summary>
        public DocumentRange InsertHtmlText(DocumentPosition pos, string htmlText) { return new DocumentRange(pos, 0); }
        public DocumentRange InsertRtfText(DocumentPosition pos, string rtfText) { return new DocumentRange(pos, 0); }
    }

    public class Document : SubDocument
    {
    }
}

namespace DevExpress.XtraRichEdit.API.Layout
{
    public class LayoutRow
    {
        public System.Drawing.Rectangle Bounds { get; set; }
    }

    public class LayoutColumn
    {
        public LayoutColumn() { Rows = new List<LayoutRow>(); }
        public System.Drawing.Rectangle Bounds { get; set; }
        public List<LayoutRow> Rows { get; private set; }
    }

    public class LayoutPageArea
    {
        public LayoutPageArea() { Columns = new List<LayoutColumn>(); }
        public List<LayoutColumn> Columns { get; private set; }
    }

    public class LayoutPage
    {
        public LayoutPage() { PageAreas = new List<LayoutPageArea>(); }
        public List<LayoutPageArea> PageAreas { get; private set; }
    }

    /// <summary>The formatted pages of a document; nothing is formatted here, so there are none.</summary>
    public class DocumentLayout
    {
        public int GetFormattedPageCount() { return 0; }
        public LayoutPage GetPage(int pageIndex) { throw new ArgumentOutOfRangeException("pageIndex"); }
    }
}

namespace DevExpress.XtraRichEdit.Export
{
    public class HtmlDocumentExporterOptions
    {
        public DevExpress.XtraRichEdit.Export.Html.CssPropertiesExportType CssPropertiesExportType { get; set; }
        public DevExpress.XtraRichEdit.Export.Html.ExportRootTag ExportRootTag { get; set; }
    }
}

namespace DevExpress.XtraRichEdit.Export.Html
{
    public enum CssPropertiesExportType { Style, Link, Inline }
    public enum ExportRootTag { Html, Body }
}

namespace DevExpress.XtraRichEdit.Commands
{
    public enum RichEditCommandId { ShowFontForm, ShowParagraphForm, IncreaseIndent, DecreaseIndent }
}

namespace DevExpress.XtraRichEdit.Mouse
{
    public class RichEditMouseHandlerService : DevExpress.Services.IMouseHandlerService
    {
        public void OnMouseUp(System.Windows.Forms.MouseEventArgs e) { }
    }
}

namespace DevExpress.Xpf.RichEdit.Controls.Internal
{
    /// <summary>The element of a rich edit control that receives keyboard input.</summary>
    public class KeyCodeConverter : System.Windows.Controls.Control
    {
    }
}

namespace DevExpress.Xpf.RichEdit
{
    public class DocumentCapabilitiesOptions
    {
        public DevExpress.XtraRichEdit.DocumentCapability ParagraphTabs { get; set; }
        public DevExpress.XtraRichEdit.DocumentCapability InlinePictures { get; set; }
    }

    public class RichEditBehaviorOptions
    {
        public DevExpress.XtraRichEdit.DocumentCapability Zooming { get; set; }
    }

    public class RichEditControlOptions
    {
        public RichEditControlOptions()
        {
            DocumentCapabilities = new DocumentCapabilitiesOptions();
            Behavior = new RichEditBehaviorOptions();
        }

        public DocumentCapabilitiesOptions DocumentCapabilities { get; private set; }
        public RichEditBehaviorOptions Behavior { get; private set; }
    }

    public class RichEditView
    {
        public System.Drawing.Color BackColor { get; set; }
    }

    public class RichEditUICommand : System.Windows.Input.ICommand
    {
        public DevExpress.XtraRichEdit.Commands.RichEditCommandId CommandId { get; set; }
        public event EventHandler CanExecuteChanged;
        /// <summary>
        /// Always false, and Execute does nothing, so bound commands stay disabled; the library
        /// runs the command named by CommandId.
        /// </summary>
        public bool CanExecute(object parameter) { return false; }
        public void Execute(object parameter) { }
    }

    public class RichEditPopupMenu : DevExpress.Xpf.Bars.PopupMenu
    {
    }

    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);

    /// <summary>The rich text editor; its document holds no text here and nothing is rendered.</summary>
    public class RichEditControl : Control
    {
        public void RemoveShortcutKey(System.Windows.Forms.Keys key, System.Windows.Forms.Keys modifier) { }

        public bool ReadOnly { get; set; }

        private readonly Dictionary<Type, object> _services = new Dictionary<Type, object>();

        public RichEditControl()
        {
            Document = new Document();
            Options = new RichEditControlOptions();
            ActiveView = new RichEditView();
            DocumentLayout = new DevExpress.XtraRichEdit.API.Layout.DocumentLayout();
            KeyCodeConverter = new DevExpress.Xpf.RichEdit.Controls.Internal.KeyCodeConverter();
            DpiX = 96f;
            DpiY = 96f;
        }

        public Document Document { get; private set; }
        public RichEditControlOptions Options { get; private set; }
        public RichEditView ActiveView { get; private set; }
        public DevExpress.XtraRichEdit.API.Layout.DocumentLayout DocumentLayout { get; private set; }
        public DevExpress.Xpf.RichEdit.Controls.Internal.KeyCodeConverter KeyCodeConverter { get; private set; }
        public float DpiX { get; private set; }
        public float DpiY { get; private set; }
        /// <summary>
        /// HtmlText, RtfText and Text are plain stored strings that neither load into nor read from
        /// Document, unlike the library's control.
        /// </summary>
        public string HtmlText { get; set; }
        public string RtfText { get; set; }
        public string Text { get; set; }
        public DevExpress.Office.DocumentUnit Unit { get; set; }
        public Visibility VerticalScrollBarVisibility { get; set; }
        public long VerticalScrollValue { get; set; }

        /// <summary>
        /// None of these events is ever raised here.
        /// </summary>
        public event EventHandler ContentChanged;
        public event EventHandler DocumentLoaded;
        public event EventHandler ModifiedChanged;
        public event PopupMenuShowingEventHandler PopupMenuShowing;
        public event EventHandler SelectionChanged;

        public void BeginInvoke(Action method) { Dispatcher.BeginInvoke(method); }

        /// <summary>
        /// Empty for any position, where the library gives the position's bounds in the laid-out
        /// document.
        /// </summary>
        public System.Drawing.Rectangle GetBoundsFromPosition(DocumentPosition pos) { return System.Drawing.Rectangle.Empty; }

        /// <summary>
        /// Finds only services put in with ReplaceService, so any other type gives null; the
        /// library's control comes with its own default services registered.
        /// </summary>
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
        public RichEditPopupMenu Menu { get; set; }
    }
}

namespace DevExpress.XtraRichEdit.API.Layout
{
    /// <summary>Walks the layout elements of a page; the stand-in visits nothing.</summary>
    public abstract class LayoutVisitor
    {
        public void Visit(LayoutPage page) { }
    }
}
