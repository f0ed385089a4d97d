// Stand-in for DevExpress.Xpf.Editors (DevExpress WPF 16.2 data editors): the base editor with its
// edit value and edit mode, the text, button, popup, combo box, check, date and image editors, their
// buttons and combo box items, the check box and search control. The values the XAML binds are
// dependency properties; nothing is drawn, no popup opens and no editor event is raised here.
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;

namespace DevExpress.Xpf.Editors
{
    public enum EditMode
    {
        Standalone, InplaceInactive
    }

    public class BaseEdit : Control, IBaseEdit
    {
        /// <summary>
        /// EditStrategy stays null in this stub, because nothing calls CreateEditStrategy. In
        /// DevExpress, the editor gets its strategy through that override.
        /// </summary>
        protected EditStrategyBase EditStrategy { get; private set; }

        public static readonly DependencyProperty IsReadOnlyProperty =
            DependencyProperty.Register("IsReadOnly", typeof(bool), typeof(BaseEdit), new FrameworkPropertyMetadata(false));
        public bool IsReadOnly
        {
            get { return (bool)GetValue(IsReadOnlyProperty); }
            set { SetValue(IsReadOnlyProperty, value); }
        }
        public string DisplayText { get; set; }
        public bool IsEditorActive { get; set; }
        public FrameworkElement EditCore { get; protected set; }
        /// <summary>
        /// The body is empty in this stub. In DevExpress it selects all of the editor's text.
        /// </summary>
        public void SelectAll() { }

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

        public event EditValueChangedEventHandler EditValueChanged;
        public event EditValueChangingEventHandler EditValueChanging;
        public event CustomDisplayTextEventHandler CustomDisplayText;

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
        public TextBox EditBox { get; protected set; }

        public int CaretIndex { get; set; }
        public string SelectedText { get; set; }
        public int SelectionStart { get; set; }
        public int SelectionLength { get; set; }
        public bool ValidateOnTextInput { get; set; }
        public string NullText { get; set; }
        public object NullValue { get; set; }
        public bool ShowNullText { get; set; }
        public bool ShowNullTextForEmptyValue { get; set; }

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
        public bool MaskUseAsDisplayFormat { get; set; }
        public Type EditValueType { get; set; }
        public bool AcceptsReturn { get; set; }
        public TextWrapping TextWrapping { get; set; }
    }

    public enum MaskType
    { None, Numeric }

    public class ButtonEdit : TextEdit
    {
        public static readonly DependencyProperty NullValueButtonPlacementProperty =
            DependencyProperty.Register("NullValueButtonPlacement", typeof(object), typeof(ButtonEdit), new FrameworkPropertyMetadata(null));
        public ButtonEdit() { Buttons = new ButtonInfoCollection(); }
        public ButtonInfoCollection Buttons { get; set; }
        public ControlTemplate EditTemplate { get; set; }
        public bool AllowDefaultButton { get; set; }

    }

    public class PopupBaseEdit : ButtonEdit
    {
        private System.Windows.Controls.Primitives.Popup _popup = new System.Windows.Controls.Primitives.Popup();
        internal System.Windows.Controls.Primitives.Popup Popup { get { return _popup; } }
        public void ClosePopup() { IsPopupOpen = false; }
        /// <summary>
        /// Both overloads only clear IsPopupOpen here, and closeMode is ignored. In DevExpress the
        /// popup closes and PopupClosed reports the mode in its CloseMode.
        /// </summary>
        public void ClosePopup(PopupCloseMode closeMode) { IsPopupOpen = false; }

        /// <summary>
        /// IsPopupOpen is a plain property in this stub, so bindings to it get no change
        /// notification. In DevExpress it is a dependency property.
        /// </summary>
        public bool IsPopupOpen { get; set; }
        public double PopupWidth { get; set; }
        public void ShowPopup() { IsPopupOpen = true; }
        public static readonly RoutedEvent PopupOpeningEvent =
            EventManager.RegisterRoutedEvent("PopupOpening", RoutingStrategy.Direct, typeof(OpenPopupEventHandler), typeof(PopupBaseEdit));

        public event OpenPopupEventHandler PopupOpening
        {
            add { AddHandler(PopupOpeningEvent, value); }
            remove { RemoveHandler(PopupOpeningEvent, value); }
        }

        public event RoutedEventHandler PopupOpened;
        public event ClosePopupEventHandler PopupClosed;

        protected virtual bool CanShowPopupCore()
        {
            return true;
        }
    }

    public class LookUpEditBase : PopupBaseEdit
    {
        public event ProcessNewValueEventHandler ProcessNewValue;
        public event RoutedEventHandler SelectedIndexChanged;
        public event SelectionChangedEventHandler PopupContentSelectionChanged;

        public object ItemsProvider { get; protected set; }

        public static readonly DependencyProperty ItemsSourceProperty =
            DependencyProperty.Register("ItemsSource", typeof(object), typeof(LookUpEditBase), new FrameworkPropertyMetadata(null));
        public object ItemsSource
        {
            get { return (object)GetValue(ItemsSourceProperty); }
            set { SetValue(ItemsSourceProperty, value); }
        }
        public LookUpEditBase() { Items = new System.Collections.ObjectModel.ObservableCollection<object>(); }
        public System.Collections.ObjectModel.ObservableCollection<object> Items { get; private set; }
        /// <summary>
        /// SelectedItem and SelectedIndex are plain properties here and do not follow EditValue or
        /// Items. In DevExpress they stay in step with the edit value.
        /// </summary>
        public object SelectedItem { get; set; }
        public int SelectedIndex { get; set; }
        public bool AutoComplete { get; set; }
        public bool IsTextEditable { get; set; }

    }

    public class ComboBoxEdit : LookUpEditBase
    {
    }

    public class DateEdit : PopupBaseEdit
    {
        public static readonly DependencyProperty DateTimeProperty =
            DependencyProperty.Register("DateTime", typeof(DateTime), typeof(DateEdit), new FrameworkPropertyMetadata(DateTime.MinValue));
        /// <summary>
        /// DateTime is a separate dependency property in this stub and does not change with
        /// EditValue. DevExpress keeps DateTime and EditValue in sync.
        /// </summary>
        public DateTime DateTime
        {
            get { return (DateTime)GetValue(DateTimeProperty); }
            set { SetValue(DateTimeProperty, value); }
        }

    }

    public class CheckEdit : BaseEdit
    {
        public object Content { get; set; }

    }

    /// <summary>The base of the editor buttons; its Visibility is bound by 024.</summary>
    public class ButtonInfoBase : FrameworkContentElement
    {
        public static readonly DependencyProperty VisibilityProperty =
            DependencyProperty.Register("Visibility", typeof(Visibility), typeof(ButtonInfoBase), new FrameworkPropertyMetadata(Visibility.Visible));
    }

    /// <summary>Where an editor shows an element (024: the clear button).</summary>
    public enum EditorPlacement
    { None, EditBox, Popup }

    /// <summary>Gives the popup of a popup editor.</summary>
    public static class PopupBaseEditHelper
    {
        public static System.Windows.Controls.Primitives.Popup GetPopup(PopupBaseEdit edit) { return edit == null ? null : edit.Popup; }
    }

    public class ButtonInfo : ButtonInfoBase
    {
        public static readonly DependencyProperty CommandProperty =
            DependencyProperty.Register("Command", typeof(System.Windows.Input.ICommand), typeof(ButtonInfo), new FrameworkPropertyMetadata(null));
        public System.Windows.Input.ICommand Command
        {
            get { return (System.Windows.Input.ICommand)GetValue(CommandProperty); }
            set { SetValue(CommandProperty, value); }
        }
        public object CommandParameter { get; set; }
        public GlyphKind GlyphKind { get; set; }
        public event RoutedEventHandler Click;

    }

    public class ComboBoxEditItem : ContentControl
    {
        public bool IsSelected { get; set; }

    }

    public enum GlyphKind
    { None, Regular, Apply }

    public class ButtonInfoCollection : System.Collections.ObjectModel.ObservableCollection<ButtonInfo>
    {
    }

    public enum PopupCloseMode
    { Normal, Cancel }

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

namespace DevExpress.Xpf.Editors
{
    public class CheckEditBox : ContentControl
    {
        public bool? IsChecked { get; set; }
    }

    public class SearchControl : Control
    {
        public bool ShowCloseButton { get; set; }
        public string SearchText { get; set; }
        public DevExpress.Data.Filtering.CriteriaOperator FilterCriteria { get; set; }
    }
}
