/*
 * Three WPF commands act on the Window passed as the command parameter, closing it, toggling it
 * between maximized and normal, or minimizing it. Each reports itself as always executable and
 * does nothing when the parameter is not a Window.
 */
using System;
using System.Windows;
using System.Windows.Input;

namespace Renlarex.Shared.ReportViewerControl.ReportingTheme
{
    public class WindowCloseCommand : ICommand
    {
        public bool CanExecute(object parameter)
        {
            return true;
        }

        public event EventHandler CanExecuteChanged;

        public void Execute(object parameter)
        {
            // A missing or non-Window parameter makes the cast yield null, so the command silently
            // returns instead of throwing.
            Window window = parameter as Window;
            if (window == null) return;

            window.Close();
        }
    }

    public class WindowMaximizeCommand : ICommand
    {
        public bool CanExecute(object parameter)
        {
            return true;
        }

        public event EventHandler CanExecuteChanged;

        public void Execute(object parameter)
        {
            Window window = parameter as Window;
            if (window == null) return;

            // Only a maximized window returns to Normal; a Normal or Minimized one becomes
            // Maximized.
            window.WindowState = window.WindowState == WindowState.Maximized
                                     ? WindowState.Normal
                                     : WindowState.Maximized;

        }
    }

    public class WindowMinimizeCommand : ICommand
    {
        public bool CanExecute(object parameter)
        {
            return true;
        }

        public event EventHandler CanExecuteChanged;

        public void Execute(object parameter)
        {
            Window window = parameter as Window;
            if (window == null) return;

            window.WindowState = WindowState.Minimized;
        }
    }
}
