// Stand-in for DevExpress.Xpf.Bars (DevExpress WPF 16.2, bars and popup menus): bar items and
// separators, the item-link collections of a sub-item, popup menus, the controller actions that
// customize menus and toolbars (insert, remove, replace, remove bar item), and the BarManager that
// hosts them. No menu is shown here: the items and actions are kept in their collections for the code
// that reads them.
using System;
using System.Collections.ObjectModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Markup;

namespace DevExpress.Xpf.Bars
{
    /// <summary>An element that a menu or toolbar customization applies.</summary>
    public interface IControllerAction
    {
    }

    /// <summary>A controller action of a bar manager (bar items are such actions too).</summary>
    public interface IBarManagerControllerAction : IControllerAction
    {
    }

    /// <summary>The collection of customizations (items and actions) of a menu.</summary>
    public class BarManagerActionCollection : ObservableCollection<IBarManagerControllerAction>
    {
    }

    public enum CollectionActionKind
    {
        Insert,
        Remove,
        Replace
    }

    /// <summary>An action that inserts, removes or replaces the element named ElementName.</summary>
    public class CollectionAction : FrameworkContentElement, IBarManagerControllerAction
    {
        public CollectionActionKind Kind { get; set; }
        public string ElementName { get; set; }
    }

    public class InsertAction : CollectionAction
    {
        public InsertAction() { Kind = CollectionActionKind.Insert; }
    }

    public class RemoveAction : CollectionAction
    {
        public RemoveAction() { Kind = CollectionActionKind.Remove; }
    }

    public class ReplaceAction : CollectionAction
    {
        public ReplaceAction() { Kind = CollectionActionKind.Replace; }
    }

    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    public class ItemClickEventArgs : RoutedEventArgs
    {
        public ItemClickEventArgs(BarItem item, BarItemLink link)
        {
            Item = item;
            Link = link;
        }

        public BarItem Item { get; private set; }
        public BarItemLink Link { get; private set; }
    }

    /// <summary>A menu or toolbar command.</summary>
    public class BarItem : FrameworkContentElement, IBarManagerControllerAction, IBarItem
    {
        public System.Windows.Input.ICommand Command { get; set; }
        public object CommandParameter { get; set; }
        public System.Windows.Media.ImageSource Glyph { get; set; }
        public object Hint { get; set; }

        private bool _isVisible = true;

        public object Content { get; set; }

        public bool IsVisible
        {
            get { return _isVisible; }
            set { _isVisible = value; }
        }

        public event ItemClickEventHandler ItemClick;
    }

    public class BarButtonItem : BarItem
    {
    }

    public class BarCheckItem : BarItem
    {
        public bool? IsChecked { get; set; }
    }

    /// <summary>The link through which a bar item stands in a menu.</summary>
    public class BarItemLink
    {
        public BarItemLink(BarItem item)
        {
            Item = item;
        }

        public BarItem Item { get; private set; }
    }

    public class BarItemLinkCollection : ObservableCollection<BarItemLink>
    {
        /// <summary>Adds a link to the item and returns it.</summary>
        public BarItemLink Add(BarItem item)
        {
            var link = new BarItemLink(item);
            Add(link);
            return link;
        }

        /// <summary>Adds a separator: a link without an item.</summary>
        public BarItemLink Add(BarItemLinkSeparator separator)
        {
            return Add((BarItem)null);
        }
    }

    /// <summary>A submenu. Items declared in XAML and items added through ItemLinks both show in it.</summary>
    [ContentProperty("Items")]
    public class BarSubItem : BarItem
    {
        public BarSubItem()
        {
            Items = new ObservableCollection<BarItem>();
            ItemLinks = new BarItemLinkCollection();
        }

        public ObservableCollection<BarItem> Items { get; private set; }
        public BarItemLinkCollection ItemLinks { get; private set; }
    }

    /// <summary>Hosts bars and menus for the content it wraps.</summary>
    public class BarManager : ContentControl
    {
        public bool CreateStandardLayout { get; set; }
    }
}

namespace DevExpress.Xpf.Bars
{
    public class BarItemSeparator : BarItem
    {
    }

    public class PopupMenu : System.Windows.Controls.Primitives.Popup
    {
        public PopupMenu()
        {
            ItemLinks = new BarItemLinkCollection();
            Items = new ObservableCollection<IBarItem>();
        }

        public BarItemLinkCollection ItemLinks { get; private set; }
        public ObservableCollection<IBarItem> Items { get; private set; }
    }
}

namespace DevExpress.Xpf.Bars
{
    public interface IBarItem
    {
    }

    public class BarItemLinkSeparator : FrameworkContentElement, IBarManagerControllerAction, IBarItem
    {
    }

    /// <summary>Removes the bar item named ItemName from a menu.</summary>
    public class RemoveBarItemAction : CollectionAction
    {
        public RemoveBarItemAction() { Kind = CollectionActionKind.Remove; }
        public string ItemName { get; set; }
    }

    /// <summary>The base of the actions on item links; ItemLinkIndex is where an inserted item goes.</summary>
    public abstract class BarItemLinkActionBase : FrameworkContentElement
    {
        public static readonly DependencyProperty ItemLinkIndexProperty =
            DependencyProperty.RegisterAttached("ItemLinkIndex", typeof(int), typeof(BarItemLinkActionBase), new FrameworkPropertyMetadata(-1));
    }

    /// <summary>Removes the bar item named ItemName and its links from a menu.</summary>
    public class RemoveBarItemAndLinkAction : RemoveBarItemAction
    {
    }
}
