using System;
using System.Windows.Input;

namespace Renlarex.Shared.ReportViewerControl
{
    /// <summary>Dit is de implementatie van het ICommand Interface</summary>
    public class ExecutionCommand : ICommand
    {
        private readonly Action<object> _executeHandler;
        private readonly Func<object, bool> _canExecuteHandler;

        /// <summary>Implementatie van het ICommand Interface</summary>
        /// <param name="execute">Uitvoering van het commando</param>
        public ExecutionCommand(Action<object> execute)
        {
            if (execute == null)
            {
                throw new ArgumentNullException("execute");
            }

            _executeHandler = execute;
        }

        /// <summary>Implementatie van het ICommand Interface</summary>
        /// <param name="execute">Uitvoering van het commando</param>
        /// <param name="canExecute">Be&#x00EF;nvloed of het commando uitgevoerd kan worden</param>
        public ExecutionCommand(Action<object> execute, Func<object, bool> canExecute = null)
        {
            if (execute == null)
            {
                throw new ArgumentNullException("execute");
            }

            _executeHandler = execute;
            _canExecuteHandler = canExecute;
        }

        /// <summary>Heeft betrekking op het interface</summary>
        /// <param name="parameter">De te gebruiken parameter (of null)</param>
        /// <returns>True en false</returns>
        public bool CanExecute(object parameter)
        {
            if (_canExecuteHandler == null)
            {
                return true;
            }

            return _canExecuteHandler(parameter);
        }

        /// <summary>Heeft betrekking op het interface</summary>
        /// <param name="parameter">De te gebruiken parameter (of null)</param>
        public void Execute(object parameter)
        {
            _executeHandler(parameter);
        }

        /// <summary>Heeft betrekking op het interface</summary>
        public event EventHandler CanExecuteChanged;
    }
}
