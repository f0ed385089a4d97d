using System.Collections.Generic;

namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Data of one column
    /// </summary>
    public class ColumnStack : SortedDictionary<int, RowStack>
    {
    }
}
