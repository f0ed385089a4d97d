/*
 * Observable list of BaseCommand items that raises change notifications on edits.
 */
using System.Collections.ObjectModel;

namespace Renlarex.Core.Commands
{
    public class BaseCommandCollection : ObservableCollection<BaseCommand>
    { }
}
