// Stand-in for DevExpress.Xpf.Editors.Settings (DevExpress WPF 16.2): editor settings that are applied
// to an editor, the provider that registers user editors, and the editors' UpdateEditorSource.
using System;
using System.Windows;
using System.Windows.Controls;

namespace DevExpress.Xpf.Editors
{
    public enum UpdateEditorSource
    { ValueChanging }
}

namespace DevExpress.Xpf.Editors.Settings
{
    public enum EditSettingsHorizontalAlignment
    { Default, Left, Right, Center }

    public class BaseEditSettings : DependencyObject
    {
        /// <summary>Runs setter when the property has a local value on the settings.</summary>
        protected void SetValueFromSettings(DependencyProperty property, Action setter)
        {
            if (ReadLocalValue(property) != DependencyProperty.UnsetValue) setter();
        }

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

namespace DevExpress.Xpf.Editors.Settings
{
    /// <summary>Registers the editor and settings types the grid creates for a user editor.</summary>
    public class EditorSettingsProvider
    {
        private static readonly EditorSettingsProvider DefaultInstance = new EditorSettingsProvider();
        private readonly System.Collections.Generic.Dictionary<Type, Type> _settingsByEditor = new System.Collections.Generic.Dictionary<Type, Type>();

        public static EditorSettingsProvider Default { get { return DefaultInstance; } }

        public void RegisterUserEditor(Type editorType, Type editSettingsType, Func<IBaseEdit> createEditor, Func<BaseEditSettings> createEditSettings)
        {
            _settingsByEditor[editorType] = editSettingsType;
        }
    }
}
