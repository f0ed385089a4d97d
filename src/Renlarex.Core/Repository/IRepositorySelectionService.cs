/*
 * Lets a caller pick one element or several from a sequence of repository items. The overloads
 * with getSubItems also take a function that gives each item's sub-items, so nested items can be
 * offered as well.
 */
namespace Renlarex.Core.Repository
{
    using System;
    using System.Collections.Generic;

    public interface IRepositorySelectionService
    {
        IRepositoryElement SelectItemFrom(IEnumerable<IRepositoryItem> items);

        IRepositoryElement SelectItemFrom(IEnumerable<IRepositoryItem> items,
            Func<IRepositoryItem, IEnumerable<IRepositoryItem>> getSubItems);


        List<IRepositoryElement> SelectItemsFrom(IEnumerable<IRepositoryItem> items);

        List<IRepositoryElement> SelectItemsFrom(IEnumerable<IRepositoryItem> items,
            Func<IRepositoryItem, IEnumerable<IRepositoryItem>> getSubItems);
    }
}
