/*
 * A WPF text box whose template may supply a delete icon border; a left click on that border
 * clears the text and moves focus to the next element. HasFilter is recomputed on each text
 * change, and IsMouseLeftButtonDown records a press on the icon so that a release counts only if
 * the press began there and the pointer stayed on the icon. Both are read-only dependency
 * properties that a template can bind to.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace Renlarex.Shared.ControlCenter.Theme.SilverGreen.Controls
{
    public class AdHocFilterTextBox : TextBox
    {
        public static DependencyProperty FilterTextProperty = DependencyProperty.Register("FilterText", typeof(string), typeof(AdHocFilterTextBox));
        /// <summary>
        /// The key stays private, so only this class can set HasFilter, while outside code reads it
        /// through HasFilterProperty.
        /// </summary>
        static DependencyPropertyKey HasFilterPropertyKey = DependencyProperty.RegisterReadOnly("HasFilter", typeof(bool), typeof(AdHocFilterTextBox), new PropertyMetadata());
        public static DependencyProperty HasFilterProperty = HasFilterPropertyKey.DependencyProperty;
        static DependencyPropertyKey IsMouseLeftButtonDownPropertyKey = DependencyProperty.RegisterReadOnly("IsMouseLeftButtonDown", typeof(bool), typeof(AdHocFilterTextBox), new PropertyMetadata());
        public static DependencyProperty IsMouseLeftButtonDownProperty = IsMouseLeftButtonDownPropertyKey.DependencyProperty;

        public string FilterText
        {
            get { return (string)GetValue(FilterTextProperty); }
            set { SetValue(FilterTextProperty, value); }
        }

        public bool HasFilter
        {
            get { return (bool)GetValue(HasFilterProperty); }
            private set { SetValue(HasFilterPropertyKey, value); }
        }

        public bool IsMouseLeftButtonDown
        {
            get { return (bool)GetValue(IsMouseLeftButtonDownProperty); }
            private set { SetValue(IsMouseLeftButtonDownPropertyKey, value); }
        }

        static AdHocFilterTextBox()
        {
            // Makes WPF use the theme style keyed by this type, which supplies the template with
            // PART_DeleteIconBorder.
            DefaultStyleKeyProperty.OverrideMetadata(typeof(AdHocFilterTextBox), new FrameworkPropertyMetadata(typeof(AdHocFilterTextBox)));
        }

        public override void OnApplyTemplate()
        {
            base.OnApplyTemplate();

            var iconBorder = GetTemplateChild("PART_DeleteIconBorder") as Border;
            // With a template that lacks the named border, the control works as a plain text box
            // with no clear action.
            if (iconBorder != null)
            {
                iconBorder.MouseLeftButtonDown += DeleteIconBorder_MouseLeftButtonDown;
                iconBorder.MouseLeftButtonUp += IconBorder_MouseLeftButtonUp;
                iconBorder.MouseLeave += IconBorder_MouseLeave;
            }
        }

        protected override void OnTextChanged(TextChangedEventArgs e)
        {
            base.OnTextChanged(e);
            // Whitespace-only text such as "   " gives false.
            HasFilter = !string.IsNullOrWhiteSpace(this.Text);
        }


        void DeleteIconBorder_MouseLeftButtonDown(object obj, MouseButtonEventArgs e)
        {
            IsMouseLeftButtonDown = true;
        }

        void IconBorder_MouseLeftButtonUp(object obj, MouseButtonEventArgs e)
        {
            // Ignores a release whose press began elsewhere, such as a drag onto the icon.
            if (!IsMouseLeftButtonDown)
                return;

            // Whitespace-only text is left as it is. Setting Text runs OnTextChanged, which sets
            // HasFilter back to false.
            if (HasFilter)
                Text = "";

            this.MoveFocus(new TraversalRequest(FocusNavigationDirection.Next));
            IsMouseLeftButtonDown = false;
        }

        void IconBorder_MouseLeave(object obj, MouseEventArgs e)
        {
            // Leaving the icon cancels the pending press, so a release after the pointer comes
            // back does nothing.
            IsMouseLeftButtonDown = false;
        }
    }
}
