// Stand-in for DevExpress.Xpf.Core (themes, column chooser contracts, DXBorder, routed cancel
// arguments, wait indicator container, floating window holder), DevExpress.Xpf.Core.ConditionalFormatting
// (formats and icon sets), DevExpress.Export.Xl (icon set type), DevExpress.Xpf.Core.Serialization (the
// layout serializer's attached events and handler registration), DevExpress.Xpf.Core.Native.LayoutHelper,
// DependencyObjectExtensions
// and DevExpress.Mvvm.UI.LayoutTreeHelper (visual tree search), DevExpress.Mvvm (DelegateCommand and the
// interactivity behaviors) and DevExpress.Xpf.NavBar (DevExpress WPF 16.2). Themes are registered by name
// only; no layout is ever saved or restored here, so the serializer's events are never raised.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Markup;
using System.Windows.Media;

namespace DevExpress.Xpf.Core
{
    /// <summary>The grid's data controller; only its switch for the threading check is used (024 UIHelper).</summary>
    public static class DXGridDataController
    {
        /// <summary>
        /// Only stored: nothing in this stub reads it, so setting it changes no check. In
        /// DevExpress it turns off the grid's detection of cross-thread access.
        /// </summary>
        public static bool DisableThreadingProblemsDetection { get; set; }
    }

    public class Theme
    {
        private static readonly Dictionary<string, Theme> Themes = new Dictionary<string, Theme>();

        /// <summary>
        /// smallGlyph and largeGlyph are dropped here, while the DevExpress Theme keeps them for
        /// its glyphs.
        /// </summary>
        public Theme(string name, string fullName, string category, Uri smallGlyph, Uri largeGlyph)
        {
            Name = name;
            FullName = fullName;
            Category = category;
        }

        public string Name { get; private set; }
        public string FullName { get; private set; }
        public string Category { get; private set; }
        public string AssemblyName { get; set; }

        /// <summary>
        /// Fills a private dictionary that nothing reads, so registering applies no styles. A theme
        /// whose Name is already present replaces the earlier one.
        /// </summary>
        public static void RegisterTheme(Theme theme)
        {
            Themes[theme.Name] = theme;
        }
    }

    public interface IColumnChooserState
    {
    }

    public interface IColumnChooser
    {
        UIElement TopContainer { get; }
        void Show();
        void Hide();
        void ApplyState(IColumnChooserState state);
        void SaveState(IColumnChooserState state);
        void Destroy();
    }

    public interface IColumnChooserFactory
    {
        IColumnChooser Create(Control owner);
    }

    public class DXBorder : Border
    {
    }

    public class CancelRoutedEventArgs : RoutedEventArgs
    {
        public bool Cancel { get; set; }
    }
}

namespace DevExpress.Xpf.Core.ConditionalFormatting
{
    /// <summary>The appearance a conditional formatting rule applies.</summary>
    public class Format
    {
        public Brush Background { get; set; }
        public Brush Foreground { get; set; }
        public ImageSource Icon { get; set; }
    }
}

namespace DevExpress.Xpf.Core.Serialization
{
    public class AllowPropertyEventArgs : RoutedEventArgs
    {
        public DependencyProperty DependencyProperty { get; set; }
        public System.ComponentModel.PropertyDescriptor Property { get; set; }

        public string PropertyName { get; set; }
        public bool Allow { get; set; }
    }

    public delegate void AllowPropertyEventHandler(object sender, AllowPropertyEventArgs e);

    public class LayoutUpgradeEventArgs : RoutedEventArgs
    {
        public string RestoredVersion { get; set; }
    }

    public delegate void LayoutUpgradeEventHandler(object sender, LayoutUpgradeEventArgs e);

    public delegate void EndDeserializingEventHandler(object sender, EndDeserializingEventArgs e);

    public class EndDeserializingEventArgs : RoutedEventArgs
    {
        public string RestoredVersion { get; set; }
    }

    public static class DXSerializer
    {
        public static readonly RoutedEvent AllowPropertyEvent =
            EventManager.RegisterRoutedEvent("AllowProperty", RoutingStrategy.Direct, typeof(AllowPropertyEventHandler), typeof(DXSerializer));
        public static readonly RoutedEvent LayoutUpgradeEvent =
            EventManager.RegisterRoutedEvent("LayoutUpgrade", RoutingStrategy.Direct, typeof(LayoutUpgradeEventHandler), typeof(DXSerializer));
        public static readonly RoutedEvent EndDeserializingEvent =
            EventManager.RegisterRoutedEvent("EndDeserializing", RoutingStrategy.Direct, typeof(EndDeserializingEventHandler), typeof(DXSerializer));

        public static void AddAllowPropertyHandler(DependencyObject d, AllowPropertyEventHandler handler)
        {
            ((UIElement)d).AddHandler(AllowPropertyEvent, handler);
        }

        public static void RemoveAllowPropertyHandler(DependencyObject d, AllowPropertyEventHandler handler)
        {
            ((UIElement)d).RemoveHandler(AllowPropertyEvent, handler);
        }

        public static void AddLayoutUpgradeHandler(DependencyObject d, LayoutUpgradeEventHandler handler)
        {
            ((UIElement)d).AddHandler(LayoutUpgradeEvent, handler);
        }

        public static void AddEndDeserializingHandler(DependencyObject d, EndDeserializingEventHandler handler)
        {
            ((UIElement)d).AddHandler(EndDeserializingEvent, handler);
        }

        public static void RemoveEndDeserializingHandler(DependencyObject d, EndDeserializingEventHandler handler)
        {
            ((UIElement)d).RemoveHandler(EndDeserializingEvent, handler);
        }
    }
}

namespace DevExpress.Xpf.Core.Native
{
    public static class LayoutHelper
    {
        /// <summary>The first element below root (depth first) that matches, or null.</summary>
        public static FrameworkElement FindElement(FrameworkElement root, Predicate<FrameworkElement> predicate)
        {
            int count = VisualTreeHelper.GetChildrenCount(root);
            for (int i = 0; i < count; i++)
            {
                var child = VisualTreeHelper.GetChild(root, i) as FrameworkElement;
                if (child == null) continue;
                if (predicate(child)) return child;
                FrameworkElement found = FindElement(child, predicate);
                if (found != null) return found;
            }
            return null;
        }

        public static FrameworkElement FindElementByName(FrameworkElement root, string name)
        {
            return FindElement(root, e => e.Name == name);
        }
    }

    /// <summary>Visual tree search from any dependency object (024: a named element in an item container).</summary>
    public static class DependencyObjectExtensions
    {
        /// <summary>The element named name below obj, or null (also for a null obj).</summary>
        public static FrameworkElement GetElementByName(this DependencyObject obj, string name)
        {
            var root = obj as FrameworkElement;
            return root == null ? null : LayoutHelper.FindElementByName(root, name);
        }
    }
}

namespace DevExpress.Mvvm
{
    /// <summary>A command that calls the given delegates.</summary>
    public class DelegateCommand : ICommand
    {
        private readonly Action _execute;
        private readonly Func<bool> _canExecute;

        public DelegateCommand(Action execute) : this(execute, null) { }

        public DelegateCommand(Action execute, Func<bool> canExecute)
        {
            _execute = execute;
            _canExecute = canExecute;
        }

        /// <summary>
        /// Never raised here, so bound controls never requery CanExecute. The DevExpress command
        /// raises it, by default through CommandManager.RequerySuggested.
        /// </summary>
        public event EventHandler CanExecuteChanged;

        public bool CanExecute(object parameter) { return _canExecute == null || _canExecute(); }
        public void Execute(object parameter) { _execute(); }
    }
}

namespace DevExpress.Mvvm.UI.Interactivity
{
    public abstract class Behavior : Freezable
    {
        public DependencyObject AssociatedObject { get; private set; }

        public void Attach(DependencyObject obj)
        {
            AssociatedObject = obj;
            OnAttached();
        }

        public void Detach()
        {
            OnDetaching();
            AssociatedObject = null;
        }

        protected virtual bool AllowAttachInDesignMode { get { return true; } }
        protected virtual void OnAttached() { }
        protected virtual void OnDetaching() { }
        protected override Freezable CreateInstanceCore() { return (Freezable)Activator.CreateInstance(GetType()); }
    }

    public abstract class Behavior<T> : Behavior where T : DependencyObject
    {
        public new T AssociatedObject { get { return (T)base.AssociatedObject; } }
    }

    /// <summary>The behaviors attached to an element; adding one attaches it.</summary>
    public class BehaviorCollection : ObservableCollection<Behavior>
    {
        private readonly DependencyObject _owner;

        public BehaviorCollection(DependencyObject owner) { _owner = owner; }

        /// <summary>
        /// Only inserting and removing attach and detach in this stub: replacing an item or calling
        /// Clear leaves attachments as they were. The DevExpress collection detaches on those
        /// changes too.
        /// </summary>
        protected override void InsertItem(int index, Behavior item)
        {
            base.InsertItem(index, item);
            item.Attach(_owner);
        }

        protected override void RemoveItem(int index)
        {
            this[index].Detach();
            base.RemoveItem(index);
        }
    }

    public static class Interaction
    {
        public static readonly DependencyProperty BehaviorsProperty =
            DependencyProperty.RegisterAttached("BehaviorsInternal", typeof(BehaviorCollection), typeof(Interaction), new PropertyMetadata(null));

        public static BehaviorCollection GetBehaviors(DependencyObject d)
        {
            var behaviors = (BehaviorCollection)d.GetValue(BehaviorsProperty);
            if (behaviors == null)
            {
                behaviors = new BehaviorCollection(d);
                d.SetValue(BehaviorsProperty, behaviors);
            }
            return behaviors;
        }
    }
}

namespace DevExpress.Xpf.NavBar
{
    public class NavBarGroupExpandedChangedEventArgs : RoutedEventArgs
    {
        public NavBarGroup Group { get; set; }
        public bool IsExpanded { get; set; }
    }

    public delegate void NavBarGroupExpandedChangedEventHandler(object sender, NavBarGroupExpandedChangedEventArgs e);

    public enum DisplaySource { Items, Content }

    public class NavBarGroup : HeaderedContentControl
    {
        public bool IsExpanded { get; set; }

        public DisplaySource DisplaySource { get; set; }
    }

    public class NavBarViewBase : Control
    {
    }

    public class ExplorerBarView : NavBarViewBase
    {
        /// <summary>
        /// Never raised in this stub, where setting NavBarGroup.IsExpanded expands nothing.
        /// DevExpress raises it when a group is expanded or collapsed.
        /// </summary>
        public event NavBarGroupExpandedChangedEventHandler GroupExpandedChanged;
    }

    public class NavBarControl : Control
    {
        public NavBarControl()
        {
            Groups = new ObservableCollection<NavBarGroup>();
        }

        public ObservableCollection<NavBarGroup> Groups { get; set; }
        public NavBarViewBase View { get; set; }
    }
}

namespace DevExpress.Xpf.Core
{
    public class WaitIndicatorContainer : ContentControl { }
    public class FloatingWindowContainer
    {
        public object Caption { get; set; }
    }

    public class WindowContentHolder : Window
    {
        public FloatingWindowContainer Container { get; set; }
    }
}

namespace DevExpress.Xpf.Core.ConditionalFormatting
{
    public enum ThresholdComparisonType { Greater, GreaterOrEqual }
    public enum ConditionalFormattingValueType { Number }
    public enum ConditionRule { GreaterOrEqual }

    public class IconSetElement
    {
        public ImageSource Icon { get; set; }
        public double Threshold { get; set; }
        public ThresholdComparisonType ThresholdComparisonType { get; set; }
    }

    public class IconSetElementCollection : ObservableCollection<IconSetElement>
    {
    }

    public class IconSetFormat
    {
        public IconSetFormat() { Elements = new IconSetElementCollection(); }
        public IconSetElementCollection Elements { get; set; }
        public DevExpress.Export.Xl.XlCondFmtIconSetType IconSetType { get; set; }
        public ConditionalFormattingValueType ElementThresholdType { get; set; }
    }
}

namespace DevExpress.Export.Xl
{
    public enum XlCondFmtIconSetType { TrafficLights3 }
}

namespace DevExpress.Mvvm.UI
{
    using System.Collections.Generic;

    public static class LayoutTreeHelper
    {
        /// <summary>The visual ancestors of element, nearest first.</summary>
        public static IEnumerable<DependencyObject> GetVisualParents(DependencyObject element)
        {
            DependencyObject parent = element == null ? null : VisualTreeHelper.GetParent(element);
            while (parent != null)
            {
                yield return parent;
                parent = VisualTreeHelper.GetParent(parent);
            }
        }

        /// <summary>The visual descendants of element, depth first.</summary>
        public static IEnumerable<DependencyObject> GetVisualChildren(DependencyObject element)
        {
            int count = VisualTreeHelper.GetChildrenCount(element);
            for (int i = 0; i < count; i++)
            {
                DependencyObject child = VisualTreeHelper.GetChild(element, i);
                yield return child;
                foreach (DependencyObject descendant in GetVisualChildren(child))
                    yield return descendant;
            }
        }
    }
}
