// Stand-in for DevExpress.Xpf.Editors (DevExpress WPF 16.2 data editors): the base editor with its
// edit value and edit mode, the text, button, popup, combo box, check, date and image editors,
// their buttons, edit strategies, settings and event arguments. The values are dependency
// properties, so bindings and templates set them; nothing is drawn and no popup opens here.
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;

namespace DevExpress.Xpf.Editors
{
    public enum EditMode
    {
        Standalone,
        InplaceActive,
        InplaceInactive
    }

    public class BaseEdit : Control, IBaseEdit
    {
        public static readonly DependencyProperty EditValueProperty =
            DependencyProperty.Register("EditValue", typeof(object), typeof(BaseEdit), new FrameworkPropertyMetadata(null));

        public static readonly DependencyProperty EditModeProperty =
            DependencyProperty.Register("EditMode", typeof(EditMode), typeof(BaseEdit), new FrameworkPropertyMetadata(EditMode.Standalone));

        public static readonly DependencyProperty ShowBorderProperty =
            DependencyProperty.Register("ShowBorder", typeof(bool), typeof(BaseEdit), new FrameworkPropertyMetadata(true));

        public object EditValue
        {
            get { return GetValue(EditValueProperty); }
            set { SetValue(EditValueProperty, value); }
        }

        public EditMode EditMode
        {
            get { return (EditMode)GetValue(EditModeProperty); }
            set { SetValue(EditModeProperty, value); }
        }

        public bool ShowBorder
        {
            get { return (bool)GetValue(ShowBorderProperty); }
            set { SetValue(ShowBorderProperty, value); }
        }

        protected virtual EditStrategyBase CreateEditStrategy()
        {
            return new EditStrategyBase(this);
        }
    }

    public interface IBaseEdit
    {
        object EditValue { get; set; }
    }

    public class TextEditBase : BaseEdit
    {
        public static readonly DependencyProperty TextProperty =
            DependencyProperty.Register("Text", typeof(string), typeof(TextEditBase), new FrameworkPropertyMetadata(string.Empty));

        public string Text
        {
            get { return (string)GetValue(TextProperty); }
            set { SetValue(TextProperty, value); }
        }

        protected virtual void OnEditBoxTextChanged(object sender, TextChangedEventArgs e)
        {
        }

        protected virtual TextInputSettingsBase CreateTextInputSettings()
        {
            return new TextInputMaskSettings(this);
        }
    }

    public class TextEdit : TextEditBase
    {
        public static readonly DependencyProperty MaskProperty =
            DependencyProperty.Register("Mask", typeof(string), typeof(TextEdit), new FrameworkPropertyMetadata(string.Empty));

        public string Mask
        {
            get { return (string)GetValue(MaskProperty); }
            set { SetValue(MaskProperty, value); }
        }

        public MaskType MaskType { get; set; }
    }

    public enum MaskType
    {
        None, Simple, Regular, RegEx, Numeric, DateTime, DateTimeAdvancingCaret, TimeSpan
    }

    public class ButtonEdit : TextEdit
    {
    }

    public class PopupBaseEdit : ButtonEdit
    {
        protected virtual bool CanShowPopupCore()
        {
            return true;
        }
    }

    public class LookUpEditBase : PopupBaseEdit
    {
    }

    public class ComboBoxEdit : LookUpEditBase
    {
    }

    public class DateEdit : PopupBaseEdit
    {
    }

    public class CheckEdit : BaseEdit
    {
    }

    public class ButtonInfo : FrameworkContentElement
    {
    }

    public class ComboBoxEditItem : ContentControl
    {
    }

    public class PopupBorderControl : ContentControl
    {
    }

    public class ImageEdit : BaseEdit
    {
        public static readonly DependencyProperty SourceProperty =
            DependencyProperty.Register("Source", typeof(ImageSource), typeof(ImageEdit), new FrameworkPropertyMetadata(null));

        public static readonly DependencyProperty StretchProperty =
            DependencyProperty.Register("Stretch", typeof(Stretch), typeof(ImageEdit), new FrameworkPropertyMetadata(Stretch.Uniform));

        public ImageSource Source
        {
            get { return (ImageSource)GetValue(SourceProperty); }
            set { SetValue(SourceProperty, value); }
        }

        public Stretch Stretch
        {
            get { return (Stretch)GetValue(StretchProperty); }
            set { SetValue(StretchProperty, value); }
        }
    }
}
