/*
 * Abstract ICommand with a display Text; subclasses supply CanExecute and Execute and call
 * OnCanExecuteChanged when their conditions change, which raises CanExecuteChanged with null event
 * arguments.
 */
using System.Windows.Input;

namespace Renlarex.Core.Commands
{
    public abstract class BaseCommand : ICommand
    {
        public string Text { get; set; }

        protected BaseCommand()
        {

        }

        protected BaseCommand(string text)
        {
            Text = text;
        }

        public abstract bool CanExecute(object parameter);

        public event System.EventHandler CanExecuteChanged;

        protected void OnCanExecuteChanged()
        {
            if (CanExecuteChanged != null)
            {
                CanExecuteChanged(this, null);
            }
        }
        public abstract void Execute(object parameter);
    }
}
