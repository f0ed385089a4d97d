/*
 * An ordered, observable collection of repository items that is itself a repository element. Items
 * can be found by name or Guid, located by index, moved, removed, or appended, either as new blank
 * items at the end or at an index, or as existing items. CanMoveItems and IsAutoSorting expose two
 * ordering flags.
 */
namespace Renlarex.Core.Repository
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Collections.Specialized;
    
    public interface IRepositoryItemCollection : IEnumerable<IRepositoryItem>, IRepositoryElement , INotifyCollectionChanged , INotifyPropertyChanged
    {

        bool Contains(string name);
        bool Contains(Guid guid);

        IRepositoryItem GetByName(string name);
        IRepositoryItem GetByGuid(Guid guid);


        void Remove(IRepositoryItem item);
        int  IndexOf(IRepositoryItem item);
        
        void Move(int oldIndex, int newIndex);

        IRepositoryItem  AppendNewItem();
        IRepositoryItem AppendNewItemAt(int index);

        void AppendItem(IRepositoryItem item);


        bool CanMoveItems { get; }

        DateTime ChangeDateTime { get; set; }
        bool IsAutoSorting { get; } 
    }
}
