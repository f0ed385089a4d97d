// Stand-in for Stimulsoft.Controls.Win (DotNetBar tool bar items of Stimulsoft Reports): items of
// a tool bar, held by name, with the click event, image, style and shortcuts.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Stimulsoft.Controls.Win.DotNetBar
{
    public class BaseItem
    {
        public BaseItem()
        {
            Enabled = true;
        }

        public string Name { get; set; }
        public string Text { get; set; }
        public bool Enabled { get; set; }
        public string Tooltip { get; set; }

        public event EventHandler Click;

        /// <summary>Redraws the item on its bar.</summary>
        public void Refresh()
        {
        }

        /// <summary>Raises Click, as a press of the item does.</summary>
        public void RaiseClick()
        {
            var click = Click;
            if (click != null && Enabled)
                click(this, EventArgs.Empty);
        }
    }

    public enum eButtonStyle
    {
        Default,
        ImageAndText,
        TextOnlyAlways
    }

    /// <summary>
    /// Only three shortcut values exist here, while the DotNetBar enum names many more key
    /// combinations.
    /// </summary>
    public enum eShortcut
    {
        None,
        CtrlP,
        CtrlShiftP
    }

    public class ShortcutsCollection : IEnumerable<eShortcut>
    {
        private readonly List<eShortcut> _items = new List<eShortcut>();

        public ShortcutsCollection(BaseItem parent)
        {
            Parent = parent;
        }

        public BaseItem Parent { get; private set; }

        public void Add(eShortcut shortcut)
        {
            _items.Add(shortcut);
        }

        public IEnumerator<eShortcut> GetEnumerator() { return _items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class ButtonItem : BaseItem
    {
        public ButtonItem()
        {
        }

        public ButtonItem(string name, string text)
        {
            Name = name;
            Text = text;
        }

        public Image Image { get; set; }
        public eButtonStyle ButtonStyle { get; set; }
        public ShortcutsCollection Shortcuts { get; set; }
    }

    public class LabelItem : BaseItem
    {
        public Font Font { get; set; }
        public Color ForeColor { get; set; }
    }

    public class Separator : BaseItem
    {
    }

    /// <summary>The items of a bar; by position or by name (null when absent).</summary>
    public class SubItemsCollection : IEnumerable<BaseItem>
    {
        private readonly List<BaseItem> _items = new List<BaseItem>();

        public BaseItem this[string name]
        {
            get { return _items.FirstOrDefault(i => i.Name == name); }
        }

        public BaseItem this[int index]
        {
            get { return _items[index]; }
        }

        public int Count { get { return _items.Count; } }

        public void Add(BaseItem item) { _items.Add(item); }

        public void Insert(int index, BaseItem item) { _items.Insert(Math.Min(index, _items.Count), item); }

        public void Remove(BaseItem item) { _items.Remove(item); }

        public IEnumerator<BaseItem> GetEnumerator() { return _items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class Bar : Control
    {
        public Bar()
        {
            Items = new SubItemsCollection();
        }

        public SubItemsCollection Items { get; private set; }
    }
}
