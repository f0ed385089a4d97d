// Stand-in for the event arguments, edit strategies (DevExpress.Xpf.Editors.EditStrategy), value
// container, text input settings and items-provider arguments (DevExpress.Xpf.Editors.Helpers) of the
// DevExpress WPF 16.2 editors.
using System;
using System.Windows;
using DevExpress.Xpf.Editors.Helpers;

namespace DevExpress.Xpf.Editors.Helpers
{
    public class ItemsProviderDataChangedEventArgs : EventArgs
    {
    }
}

namespace DevExpress.Xpf.Editors
{
    public class EditValueChangingEventArgs : RoutedEventArgs
    {
        public object OldValue { get; set; }
        public object NewValue { get; set; }
        /// <summary>
        /// Setting IsCancel has no effect in this stub, because nothing raises EditValueChanging or
        /// reads the flag. In DevExpress, setting it to true in a handler cancels the change.
        /// </summary>
        public bool IsCancel { get; set; }
    }

    public delegate void EditValueChangingEventHandler(object sender, EditValueChangingEventArgs e);

    public class EditValueChangedEventArgs : RoutedEventArgs
    {
        public object OldValue { get; set; }
        public object NewValue { get; set; }
    }

    public delegate void EditValueChangedEventHandler(object sender, EditValueChangedEventArgs e);

    public class ClosePopupEventArgs : RoutedEventArgs
    {
        public PopupCloseMode CloseMode { get; set; }

        public object EditValue { get; set; }
    }

    public delegate void ClosePopupEventHandler(object sender, ClosePopupEventArgs e);

    public class OpenPopupEventArgs : RoutedEventArgs
    {
    }

    public delegate void OpenPopupEventHandler(object sender, OpenPopupEventArgs e);

    public class ProcessNewValueEventArgs : RoutedEventArgs
    {
        public string DisplayText { get; set; }
    }

    public delegate void ProcessNewValueEventHandler(object sender, ProcessNewValueEventArgs e);

    public class CustomDisplayTextEventArgs : RoutedEventArgs
    {
        public object EditValue { get; set; }
        public string DisplayText { get; set; }
    }

    public delegate void CustomDisplayTextEventHandler(object sender, CustomDisplayTextEventArgs e);

    public abstract class TextInputSettingsBase
    {
        protected TextInputSettingsBase(TextEditBase editor) { }
        protected virtual void InsertText(string text) { }
    }

    public class TextInputMaskSettings : TextInputSettingsBase
    {
        public TextInputMaskSettings(TextEditBase editor) : base(editor) { }
    }
}

namespace DevExpress.Xpf.Editors
{
    /// <summary>Holds an editor's edit value while it is being edited.</summary>
    public class EditorValueContainer
    {
        private readonly BaseEdit _editor;
        public EditorValueContainer(BaseEdit editor) { _editor = editor; }
        public void SetEditValue(object editValue, UpdateEditorSource updateSource) { _editor.EditValue = editValue; }
    }

    public interface IEditBox
    {
        void AfterAcceptPopupValue();

        void BeforeAcceptPopupValue();
    }

    public class EditStrategyBase
    {
        public EditStrategyBase(BaseEdit editor)
        {
            Editor = editor;
            ValueContainer = new EditorValueContainer(editor);
        }

        protected BaseEdit Editor { get; private set; }
        protected EditorValueContainer ValueContainer { get; private set; }
        protected IEditBox EditBox { get; set; }
        public virtual void UpdateDisplayText() { }
        public virtual void SelectAll() { }
    }
}

namespace DevExpress.Xpf.Editors.EditStrategy
{

    public class TextEditStrategy : EditStrategyBase
    {
        public TextEditStrategy(TextEditBase editor) : base(editor) { }
        public virtual bool ProvideEditValue(object value, out object provideValue, UpdateEditorSource updateSource)
        {
            provideValue = value;
            return true;
        }
    }

    public class LookUpEditStrategyBase : TextEditStrategy
    {
        public LookUpEditStrategyBase(LookUpEditBase editor) : base(editor) { }
        public virtual bool ProcessNewValueCore(string editText) { return false; }
        protected virtual void ItemsProviderDataChanged(ItemsProviderDataChangedEventArgs e) { }
    }

    public class ComboBoxEditStrategy : LookUpEditStrategyBase
    {
        public ComboBoxEditStrategy(ComboBoxEdit editor) : base(editor) { }
    }
}
