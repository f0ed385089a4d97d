// Stand-in for internal DevExpress 16.2 types that the program only names to warm them up
// (JustInTimeCompilerOptimizationHelper.PrepareType) or to run their static constructors: rich edit
// document model and layout internals, layout-core calculators, theme-key bases and MVVM metadata.
// They hold nothing.
namespace DevExpress.XtraRichEdit.Internal
{
    public class InnerRichEditControl { }
    public class XpfRichEditCommandFactoryService { }
}

namespace DevExpress.XtraRichEdit.Model
{
    public class DocumentModel { }
    public class DocumentCache { }
    public class TableRowPropertiesOptionsCache { }
}

namespace DevExpress.XtraRichEdit.Layout.Engine
{
    public class DocumentFormattingController { }
}

namespace DevExpress.XtraRichEdit.API.Native.Implementation
{
    public class NativeSubDocument { }
}

namespace DevExpress.Xpf.RichEdit.Views
{
    public class XpfRichEditViewAdapter { }
}

namespace DevExpress.Xpf.Utils.Themes
{
    public abstract class ThemeKeyExtensionInternalBase<T> : System.Windows.Markup.MarkupExtension { }
    public class ThemeKeyExtensionGeneric : ThemeKeyExtensionInternalBase<object>
    {
        public override object ProvideValue(System.IServiceProvider serviceProvider) { return this; }
    }
}

namespace DevExpress.Xpf.Layout.Core
{
    public class ScrollLayoutCalculator { }
    public class TabHeaderHelper { }
}

namespace DevExpress.Mvvm.Native
{
    public class MetadataHelper { }
}
