// Stand-in for DevExpress.Xpf.Core.ModifierKeysHelper (DevExpress WPF 16.2): the modifier keys of a
// key event and tests on them.
using System.Windows.Input;

namespace DevExpress.Xpf.Core
{
    public static class ModifierKeysHelper
    {
        public static ModifierKeys GetKeyboardModifiers(KeyEventArgs e)
        {
            return e.KeyboardDevice != null ? e.KeyboardDevice.Modifiers : Keyboard.Modifiers;
        }

        public static bool NoModifiers(ModifierKeys modifiers) { return modifiers == ModifierKeys.None; }
        public static bool IsShiftPressed(ModifierKeys modifiers) { return (modifiers & ModifierKeys.Shift) != 0; }
        public static bool IsCtrlPressed(ModifierKeys modifiers) { return (modifiers & ModifierKeys.Control) != 0; }
        public static bool IsAltPressed(ModifierKeys modifiers) { return (modifiers & ModifierKeys.Alt) != 0; }
        public static bool IsWinPressed(ModifierKeys modifiers) { return (modifiers & ModifierKeys.Windows) != 0; }
        public static bool IsOnlyCtrlPressed(ModifierKeys modifiers) { return modifiers == ModifierKeys.Control; }
    }
}
