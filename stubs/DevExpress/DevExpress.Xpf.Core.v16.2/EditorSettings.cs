// Stand-in for DevExpress.Xpf.Editors.Settings, .EditStrategy, .Helpers and the editors' event
// arguments (DevExpress WPF 16.2): editor settings that are applied to an editor, the edit
// strategies behind editors, the text input settings that a date editor creates, and the event
// argument classes of the editors' events.
using System;
using System.Windows;
using System.Windows.Controls;

namespace DevExpress.Xpf.Editors
{
    public enum UpdateEditorSource
    {
        DontValidate, EditValueChanged, TextInput, LostFocus, ValueChanging
    }
}

namespace DevExpress.Xpf.Editors.Settings
{
    public enum EditSettingsHorizontalAlignment
    {
        Default, Left, Right, Center, Stretch
    }

    public class BaseEditSettings : DependencyObject
    {
        /// <summary>Copies the settings to an editor.</summary>
        protected virtual void AssignToEditCore(IBaseEdit edit)
        {
        }
    }

    public class TextEditSettings : BaseEditSettings
    {
    }

    public class ButtonEditSettings : TextEditSettings
    {
    }

    public class PopupBaseEditSettings : ButtonEditSettings
    {
    }

    public class LookUpEditSettingsBase : PopupBaseEditSettings
    {
    }

    public class ComboBoxEditSettings : LookUpEditSettingsBase
    {
    }
}
