/*
 * Setting the attached property on a ListBox hooks its SelectionChanged event and copies the
 * current selection at once. Both paths end in Copy, which reads the target list back from the
 * property rather than from the event arguments. Setting the property to null unhooks the handler,
 * and on elements that are not ListBoxes the value is stored but does nothing.
 */
using System.Collections;
using System.Windows;
using System.Windows.Controls;

namespace Renlarex.Shared.Presentation.Infrastructure.ValueConverters
{
    /// <summary>
    /// Attached property that mirrors a ListBox's selected items into a list of the model, since
    /// ListBox.SelectedItems cannot be bound. The bound list is refilled on every selection
    /// change.
    /// </summary>
    public static class ListBoxSelectedItemsBehaviour
    {
        public static readonly DependencyProperty SelectedItemsProperty =
            DependencyProperty.RegisterAttached("SelectedItems", typeof(IList), typeof(ListBoxSelectedItemsBehaviour),
                                                new PropertyMetadata(null, OnSelectedItemsChanged));

        public static IList GetSelectedItems(DependencyObject element)
        {
            return (IList)element.GetValue(SelectedItemsProperty);
        }

        public static void SetSelectedItems(DependencyObject element, IList value)
        {
            element.SetValue(SelectedItemsProperty, value);
        }

        private static void OnSelectedItemsChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            if (!(d is ListBox listBox))
                return;

            // Removing first keeps one subscription when the list is replaced, since the static
            // handler would otherwise be added again for every new value.
            listBox.SelectionChanged -= OnSelectionChanged;
            if (e.NewValue != null)
            {
                listBox.SelectionChanged += OnSelectionChanged;
                Copy(listBox);
            }
        }

        private static void OnSelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            Copy((ListBox)sender);
        }

        private static void Copy(ListBox listBox)
        {
            var target = GetSelectedItems(listBox);
            if (target == null)
                return;

            // Everything in the target is discarded first, including items the model put there
            // itself, so afterwards it holds exactly the ListBox's selection in SelectedItems
            // order.
            target.Clear();
            foreach (var item in listBox.SelectedItems)
                target.Add(item);
        }
    }
}
