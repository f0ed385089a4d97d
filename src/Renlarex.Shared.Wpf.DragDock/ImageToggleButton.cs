/*
 * Extends ToggleButton with three string dependency properties, Image1, Image2 and Tag2, that
 * templates and styles can bind to.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;

namespace Renlarex.Shared.Wpf.DragDock
{
    public class ImageToggleButton : ToggleButton
    {
        /// <summary>
        /// Registered without metadata, so each defaults to null, has no change callback and does
        /// not affect layout.
        /// </summary>
        public static readonly DependencyProperty Image1Property = DependencyProperty.Register("Image1", typeof(string), typeof(ImageToggleButton));
        public static readonly DependencyProperty Image2Property = DependencyProperty.Register("Image2", typeof(string), typeof(ImageToggleButton));
        public static readonly DependencyProperty Tag2Property = DependencyProperty.Register("Tag2", typeof(string), typeof(ImageToggleButton));

        public ImageToggleButton()
            : base()
        {

        }
        /// <summary>
        /// WPF bindings and styles set the value through SetValue directly and skip this wrapper,
        /// so any logic added to the setter would not run for them.
        /// </summary>
        public string Image1
        {
            get
            {
                return (string)GetValue(Image1Property);
            }

            set
            {
                SetValue(Image1Property, value);
            }
        }

        public string Image2
        {
            get
            {
                return (string)GetValue(Image2Property);
            }

            set
            {
                SetValue(Image2Property, value);
            }
        }

        public string Tag2
        {
            get
            {
                return (string)GetValue(Tag2Property);
            }

            set
            {
                SetValue(Tag2Property, value);
            }
        }
    }
}
