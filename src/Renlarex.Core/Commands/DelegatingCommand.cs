/*
 * Command that forwards Execute and CanExecute to delegates given at construction, with an
 * optional display text.
 */
using System;

namespace Renlarex.Core.Commands
{
    public class DelegatingCommand : BaseCommand
    {
        private readonly Action<object> _executeHandler;
        private readonly Func<object, bool> _canExecuteHandler;

        public DelegatingCommand(Action<object> executeHandler, Func<object, bool> canExecuteHandler) : this(string.Empty, executeHandler, canExecuteHandler)
        {
        }

        public DelegatingCommand(string text, Action<object> executeHandler) : this(text, executeHandler, null)
        {
        }

        public DelegatingCommand(string text, Action<object> executeHandler, Func<object, bool> canExecuteHandler) : base(text)
        {
            // Throws only when both handlers are null, so a command built with just a CanExecute
            // predicate is accepted.
            if (executeHandler == null && canExecuteHandler == null)
            {
                throw new ArgumentNullException("executeHandler");
            }
            _executeHandler = executeHandler;
            _canExecuteHandler = canExecuteHandler;
        }

        public override bool CanExecute(object parameter)
        {
            // With no predicate the command always reports that it can execute.
            return _canExecuteHandler == null || _canExecuteHandler(parameter);
        }

        public override void Execute(object parameter)
        {
            _executeHandler(parameter);
        }
    }
}
