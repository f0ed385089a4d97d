/*
 * Declares shared routed commands that window controls and their command bindings can refer to by
 * one static instance each; these fields are assignable, so the instances can be swapped at
 * runtime.
 */
using System.Windows.Input;

namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Commands für die WindowCommands 
    /// </summary>
    public static class Commands
    {
        public static RoutedCommand MaximizeCmd = new RoutedCommand();
        public static RoutedCommand MinimizeCmd = new RoutedCommand();
        public static RoutedCommand CloseCmd = new RoutedCommand();
        /// <summary>
        /// Every field is a separate RoutedCommand, so handlers tell them apart by instance and
        /// never by name.
        /// </summary>
        public static RoutedCommand RefreshCmd = new RoutedCommand();
        public static RoutedCommand PropertiesCmd = new RoutedCommand();
        public static RoutedCommand SwitchCmd = new RoutedCommand();
        public static RoutedCommand ShowSelectionDialog = new RoutedCommand();  
    }
}
