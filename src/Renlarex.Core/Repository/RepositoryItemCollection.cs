/*
 * Holds repository items of one type as an observable list that can keep itself sorted by Name,
 * records a change time on edits made outside loading, and reads and writes itself as one XML
 * element. Items enter through Add, Insert or the AppendNewItem family, and OnCollectionChanged
 * hooks added items so that a later rename re-sorts the list. ReadFrom sets a loading flag so that
 * elements read one by one are neither sorted nor time-stamped, then sorts once at the end.
 * Removal either notifies the enclosing RepositoryModule first or, through RemoveSilently, skips
 * it. WriteTo filters items by owner and links each written item to the item before it.
 */
using Renlarex.Core.Collections;
using Renlarex.Core.Commands;
using Renlarex.Core.Tools;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Xml;

namespace Renlarex.Core.Repository
{
    public abstract class RepositoryItemCollection<T> : ObservableCollectionEx<T>, IRepositoryItemCollection where T:IRepositoryItem
    {
        #region constructors
        /// <summary>
        /// Parent is stored through the explicit IRepositoryElement property, so it can only be
        /// reached through that interface. The change time starts at RepositoryConstants.MinDate,
        /// which WriteAttributes treats as never changed and leaves out of the XML.
        /// </summary>
        protected RepositoryItemCollection(IRepositoryElement parent, bool isAutoSorting)
        {
            ((IRepositoryElement)this).Parent = parent;
            _isAutoSorting = isAutoSorting;
            _changeDateTime = RepositoryConstants.MinDate;
        }
        #endregion

        #region variables
        private bool _isAutoSorting;
        private DateTime _changeDateTime = RepositoryConstants.MinDate;
        /// <summary>
        /// True only while ReadFrom runs. Add, Insert, the rename handler and OnCollectionChanged
        /// check it to skip sorting or time stamping during a load.
        /// </summary>
        private bool _isLoading;
        #endregion

        #region properties

        #region abstract properties
        [Browsable(false)]
        public abstract XmlQualifiedName QualifiedName { get; }
        #endregion

        [Browsable(false)]
        IRepositoryElement IRepositoryElement.Parent { get; set; }

        bool IRepositoryElement.IsCollection
        {
            get { return true; }
        }

        [Browsable(false)]
        public bool IsAutoSorting
        {
            get { return _isAutoSorting; }
        }

        [Browsable(false)]
        public DateTime ChangeDateTime
        {
            get { return _changeDateTime; }
            // Assigning the change time raises no PropertyChanged, so it never triggers any of the
            // notification handling in this class.
            set 
            {
                if (_changeDateTime != value)
                {
                    _changeDateTime = value;
                }
            }
        }

        #region abstract properties
        [Browsable(false)]
        public abstract String DisplayName { get; }
        [Browsable(false)]
        public abstract String DisplayDescription { get; }
        #endregion

        #endregion

        #region collection methods

        protected abstract T CreateItem();

        public void Validate(List<RepositoryValidationError> results)
        {
            foreach (var item in this)
            {
                item.Validate(results);
            }
        }

        /// <summary>
        /// Hides the base Add, so callers that hold the collection through a base type get no
        /// sorting from this method. Unless a load is running, the whole list is re-sorted by Name
        /// ascending after each add.
        /// </summary>
        public new void Add(T item)
        {
            base.Add(item);

		  	if (IsAutoSorting && !_isLoading) 
		  	{
		  		Sort(sortItem => sortItem.Name, ListSortDirection.Ascending);
		  	}
        }

        /// <summary>
        /// Private, and called only by AppendNewItemAt. With sorting on, the given index only
        /// decides where the item sits until the re-sort moves it by Name.
        /// </summary>
        void Insert(int index, T item)
        {
            base.Insert(index, item);

            if (IsAutoSorting && !_isLoading)
            {
                Sort(sortItem => sortItem.Name, ListSortDirection.Ascending);
            }
        }

        /// <summary>
        /// The name is set before Add so that, with sorting on, the item is placed by that name
        /// straight away.
        /// </summary>
        public T AppendNewItem(string name)
        {
            T item = CreateItem();
            item.Name = name;
            this.Add(item);

            return item;
        }

        /// <summary>
        /// Only the Guid is set here. Name stays whatever CreateItem gave it, and Name is the key
        /// the auto sort uses.
        /// </summary>
        public T AppendNewItem(Guid guid)
        {
            T item = CreateItem();
            item.Guid = guid;
            this.Add(item);

            return item;
        }

        /// <summary>
        /// The default name and properties are set before Add, so SetDefaultName sees the count
        /// before the new item is added. The default owner comes from RepositoryOwnerHelper.
        /// </summary>
        public T AppendNewItem()
        {
            T item = this.CreateItem();
            this.SetDefaultName(item);
            this.SetDefaultProperties(item);
            item.Owner = RepositoryOwnerHelper.GetDefaultOwner(this);
            this.Add(item);
            
            return item;
        }

        /// <summary>
        /// Unlike the parameterless AppendNewItem, this assigns no default owner, so the item keeps
        /// whatever owner CreateItem gave it.
        /// </summary>
        public T AppendNewItemAt(int index)
        {
            T item = this.CreateItem();
            this.SetDefaultName(item);
            this.SetDefaultProperties(item);

            this.Insert(index, item);

            return item;
        }

        /// <summary>
        /// The cast throws InvalidCastException when item is not a T, and it does so before
        /// anything is added.
        /// </summary>
        public void AppendItem(IRepositoryItem item)
        {
            this.Add((T)item);
            item.Parent = this;
        }

        /// <summary>
        /// Subscribed only in auto-sorting collections. A change to any item's Name re-sorts the
        /// whole list, except during a load.
        /// </summary>
        private void Element_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (IsAutoSorting && !_isLoading && (e.PropertyName == "Name"))
            {
            	Sort(sortItem => sortItem.Name, ListSortDirection.Ascending);
            }
        }

        /// <summary>
        /// The base notification runs first, then the change time is stamped. Only Add and Remove
        /// adjust the PropertyChanged subscriptions, and only in auto-sorting collections. Handlers
        /// are attached even during a load, because only the time stamp checks the loading flag.
        /// </summary>
        protected override void OnCollectionChanged(System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            base.OnCollectionChanged(e);

            if (!_isLoading)
            {
                ChangeDateTime = DateTime.Now;
            }

            if (IsAutoSorting)
            {
                switch (e.Action)
                {
                    case System.Collections.Specialized.NotifyCollectionChangedAction.Add:
                        foreach (INotifyPropertyChanged item in e.NewItems)
                        {
                            item.PropertyChanged += Element_PropertyChanged;
                        }
                        break;
                  	case System.Collections.Specialized.NotifyCollectionChangedAction.Move:
				   		break;
                    case System.Collections.Specialized.NotifyCollectionChangedAction.Remove:
                        foreach (INotifyPropertyChanged item in e.OldItems)
                        {
                            item.PropertyChanged -= Element_PropertyChanged;
                        }
                        break;
                    case System.Collections.Specialized.NotifyCollectionChangedAction.Replace:
                    	break;
                    case System.Collections.Specialized.NotifyCollectionChangedAction.Reset:
                        break;
                }
            }
        }

        /// <summary>
        /// Example: when the item's QualifiedName.Name is "Field" and two items are present, the
        /// new item is named "Field3". Only the count is used, so after removals a name can repeat
        /// one that already exists.
        /// </summary>
        protected virtual void SetDefaultName(T item)
        {
        	
        	item.Name = item.QualifiedName.Name + Convert.ToString(this.Count + 1);
        }

        /// <summary>
        /// Empty hook that derived collections override to set values on new items before they are
        /// added.
        /// </summary>
        protected virtual void SetDefaultProperties(T item)
        {
            
        }

        #endregion

        #region IEnumerable<IRepositoryItem> implementation
        /// <summary>
        /// Exposes the items as IRepositoryItem, casting each one lazily as enumeration proceeds.
        /// </summary>
        IEnumerator<IRepositoryItem> IEnumerable<IRepositoryItem>.GetEnumerator()
        {
            return this.Items.Select(item => (IRepositoryItem)item).GetEnumerator();
        }
        #endregion

        #region IRepositoryItemCollection implementation

        IRepositoryItem IRepositoryItemCollection.AppendNewItem()
        {
            return this.AppendNewItem();
        }

        IRepositoryItem IRepositoryItemCollection.AppendNewItemAt(int index)
        {
            return this.AppendNewItemAt(index);
        }

        #endregion

        #region Contains methods

        /// <summary>
        /// Compares names ignoring case under the current culture. An empty collection gives false.
        /// </summary>
        public bool Contains(String name)
        {
            return this.Items.Count(item => String.Compare(item.Name, name, true) == 0) > 0;
        }

        /// <summary>
        /// Compares the Guids through their string forms, ignoring case. This matches exactly when
        /// the two Guid values are equal.
        /// </summary>
        public bool Contains(Guid guid)
        {
            return this.Items.Count(item => String.Compare(item.Guid.ToString(), guid.ToString(), true) == 0) > 0;
        }

        #endregion

        #region GetBy methods

        /// <summary>
        /// Returns the first item whose name matches ignoring case under the invariant culture, or
        /// null when none does.
        /// </summary>
        public IRepositoryItem GetByName(string name)
        {
            return (IRepositoryItem)this.Items.FirstOrDefault(item => StringComparer.InvariantCultureIgnoreCase.Compare(item.Name, name) == 0);
        }

        /// <summary>
        /// Returns the first item with that Guid, or null. When Guids repeat, the earliest item
        /// wins.
        /// </summary>
        public IRepositoryItem GetByGuid(Guid guid)
        {
            return (IRepositoryItem)this.Items.FirstOrDefault(item => item.Guid == guid);
        }

        /// <summary>
        /// When oldItem is missing, IndexOf returns -1 and the indexer throws
        /// ArgumentOutOfRangeException. Otherwise newItem takes the same position.
        /// </summary>
        public void Replace(T oldItem, T newItem)
        {
            var index=IndexOf(oldItem);
            this[index] = newItem;
        }

	    #endregion

        #region Remove methods

        /// <summary>
        /// The enclosing RepositoryModule is notified before the removal. An item that is not a T
        /// makes the cast throw. An item missing from the collection gives index -1, so RemoveAt
        /// throws after the module has already been notified.
        /// </summary>
        public void Remove(IRepositoryItem item)
        {
            RepositoryModule module = RepositoryTreeWalker.GetParentByType<RepositoryModule>(this);

            if (module != null)
            {
                module.NotifyDelete(item);
            }

            var index = IndexOf((T)item);
            this.RemoveAt(index);
        }

        public void Remove(String name)
        {
            var item = this.GetByName(name);

            if (item != null)
            {
                // The module is notified here and the item is then removed silently, so
                // NotifyDelete runs once for the item through this path.
                RepositoryModule module = RepositoryTreeWalker.GetParentByType<RepositoryModule>(this);

                if (module != null)
                {
                    module.NotifyDelete(item);
                }

                this.RemoveSilently(item);
            }
        }


        /// <summary>
        /// Same steps as Remove(String), but the item is looked up by Guid. An unknown Guid does
        /// nothing.
        /// </summary>
        public void Remove(Guid guid)
        {
            var item = this.GetByGuid(guid);

            if (item != null)
            {
                RepositoryModule module = RepositoryTreeWalker.GetParentByType<RepositoryModule>(this);

                if (module != null)
                {
                    module.NotifyDelete(item);
                }

                this.RemoveSilently(item);
            }
        }

        #endregion

        #region Remove Silent methods

        /// <summary>
        /// Removes without notifying any module. An item missing from the collection makes RemoveAt
        /// throw on index -1.
        /// </summary>
        public void RemoveSilently(IRepositoryItem item)
        {
            var index = IndexOf((T)item);
            this.RemoveAt(index);
        }

        /// <summary>
        /// An unknown name is ignored rather than causing an exception.
        /// </summary>
        public void RemoveSilently(String name)
        {
            var item = this.GetByName(name);

            if (item != null)
            {
                RemoveSilently(item);
            }
        }

        public void RemoveSilently(Guid guid)
        {
            var item = this.GetByGuid(guid);

            if (item != null)
            {
                RemoveSilently(item);
            }
        }

	#endregion

        #region IndexOf

        /// <summary>
        /// Casts to T first, so an item of a foreign type throws InvalidCastException instead of
        /// returning -1.
        /// </summary>
        public int IndexOf(IRepositoryItem item)
        {
            return base.IndexOf((T)item);
        }

        #endregion

        #region XML File operations

        /// <summary>
        /// Defaults to false, which hides the move commands on the items of this collection.
        /// </summary>
        [Browsable(false)]
        public virtual Boolean CanMoveItems
        {
            get { return false; }
        }

        /// <summary>
        /// Called once per child element during ReadFrom. Because _isLoading is set, Add neither
        /// sorts nor stamps here. Returning true marks the element as handled.
        /// </summary>
        protected virtual Boolean ReadCollectionElement(XmlReader reader)
        {
            var item = this.CreateItem();
            item.ReadFrom(reader);

            this.Add(item);

            return true;
        }

        /// <summary>
        /// Each written item records the name and Guid of the item just before it in the list,
        /// whether or not that item was written. The first item gets a fixed marker name and
        /// FirstPositionPredecessorGuid. Example with owner "X" and items A(X), B(Y), C(X), where B
        /// has no modified properties and no "X" items: A gets the marker, B is skipped, and C gets
        /// B as its predecessor.
        /// </summary>
        protected virtual void WriteCollectionElements(XmlWriter writer, String owner)
        {
            var predecessorName = "{C0D86BD7-E348-4be6-BAB1-198634C637AC}";
            var predecessorGuid = RepositoryConstants.FirstPositionPredecessorGuid;
            foreach (var item in this.Items)
            {
                // An empty owner writes every item. Otherwise an item is written when it belongs
                // to that owner, when it has modified properties for that owner, or when it has
                // nested items of that owner, unless the owner is "Hersteller".
                if (string.IsNullOrEmpty(owner) ||
                    item.Owner == owner ||
                    item.HasModifiedProperties(owner) ||
                    (RepositoryOwnerHelper.HasOwnerItems(item, owner) && owner != "Hersteller"))
                {
                    item.PredecessorName = predecessorName;
                    item.PredecessorGuid = predecessorGuid;
                    item.WriteTo(writer, owner);
                }

                predecessorName = item.Name;
                predecessorGuid = item.Guid;

            }


        }

        /// <summary>
        /// Reads the change time in the same fixed format that WriteAttributes uses, assigning the
        /// field directly without notification. A malformed value throws FormatException. Any other
        /// attribute returns false.
        /// </summary>
        protected virtual Boolean ReadAttribute(XmlReader reader)
        {
            if (reader.Name == "Changed")
            {
                this._changeDateTime = DateTime.ParseExact(reader.ReadContentAsString(), "yyyy-MM-dd HH:mm:ss", null);
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Leaves out the Changed attribute while the change time is still MinDate.
        /// </summary>
        protected virtual void WriteAttributes(XmlWriter writer, String owner)
        {
            if (ChangeDateTime != RepositoryConstants.MinDate)
            {
                writer.WriteAttributeString("Changed", ChangeDateTime.ToString("yyyy-MM-dd HH:mm:ss"));
            }
        }

        /// <summary>
        /// Explicit interface member through which the item move commands reorder the list.
        /// </summary>
        void IRepositoryItemCollection.Move(Int32 oldIndex, Int32 newIndex)
        {
            base.Move(oldIndex, newIndex);
        }


        /// <summary>
        /// A single sort after the whole read replaces the per-item sorting suppressed while
        /// _isLoading is true. The flag is cleared only after that final sort.
        /// </summary>
        public void ReadFrom(XmlReader reader)
        {
            _isLoading = true;
            XmlHelper.ReadXml(reader, ReadAttribute, ReadCollectionElement);
            
            if (IsAutoSorting)
            {
				Sort(sortItem => sortItem.Name, ListSortDirection.Ascending);
            }
          
            _isLoading = false;
        }

        public void WriteTo(XmlWriter writer)
        {
            this.WriteTo(writer, null);
        }

        /// <summary>
        /// Skips the whole element when RepositoryOwnerHelper reports no items for the owner.
        /// Otherwise it writes the start element, the attributes and then the items, in that order.
        /// </summary>
        public void WriteTo(XmlWriter writer, String owner)
        {
            if (!RepositoryOwnerHelper.HasOwnerItems(this, owner))
            {
                return;
            }

            XmlHelper.WriteStartElement(writer, this.QualifiedName);

            this.WriteAttributes(writer, owner);

            this.WriteCollectionElements(writer, owner);

            writer.WriteEndElement();
        }

        #endregion

        #region IRepositorUIElement implementation

        /// <summary>
        /// A new command set is built on every read. The clear command is enabled through CanClear.
        /// </summary>
        [Browsable(false)]
        public virtual BaseCommandCollection Commands
        {
            get
            {
                var result = new BaseCommandCollection();
                result.Add(new DelegatingCommand("Neues Element anfügen", obj => this.AppendNewItem()));
                result.Add(new DelegatingCommand("Alle Unterelemente löschen", obj => this.Clear(), obj => this.CanClear(obj)));
                return result;
            }
        }

        /// <summary>
        /// With a non-empty string parameter, clearing is allowed only when every item has that
        /// owner; for example, owner "X" with items owned by X and Y gives false. In every other
        /// case clearing only needs at least one item.
        /// </summary>
        private bool CanClear(object Parameter)
        {
            if (Parameter != null && Parameter is string && !String.IsNullOrEmpty(Parameter.ToString()))
            {
                string owner = Parameter.ToString();
                foreach (T item in this.Items)
                {
                    if (item.Owner != owner)
                    {
                        return false;
                    }
                }
            }
            return this.Count > 0;
        }

        #endregion

        /// <summary>
        /// Gives every item inserted through the base list this collection as its Parent.
        /// </summary>
        protected override void InsertItem(int index, T item)
        {
            base.InsertItem(index, item);
            item.Parent = this;
        }

      	/// <summary>
      	/// Works on a copy, because removing items while enumerating the live list would fail. Each
      	/// call binds to Remove(IRepositoryItem), so the module is notified and one Remove event is
      	/// raised per item, which also detaches the rename handlers.
      	/// </summary>
      	protected override void ClearItems()
		{
			var list=new List<T>(this);
			foreach (var item in list)
			{
			
				Remove(item);
			}
		}

    }
}
