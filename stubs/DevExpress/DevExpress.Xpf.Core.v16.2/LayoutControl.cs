// Stand-in for DevExpress.Xpf.LayoutControl and DevExpress.Xpf.Core.Container (DevExpress WPF
// 16.2): the layout control and its groups, which stack their children, and the group box with
// its collapsed/normal state that a derived group box toggles.
using System.Windows;
using System.Windows.Controls;

namespace DevExpress.Xpf.Core
{
    /// <summary>A templated element that holds the title of a group box.</summary>
    public class Container : ContentControl
    {
    }
}

namespace DevExpress.Xpf.LayoutControl
{
    public enum GroupBoxState
    {
        Normal,
        Collapsed
    }

    public class GroupBox : ContentControl
    {
        public static readonly DependencyProperty StateProperty =
            DependencyProperty.Register("State", typeof(GroupBoxState), typeof(GroupBox), new FrameworkPropertyMetadata(GroupBoxState.Normal));

        public GroupBoxState State
        {
            get { return (GroupBoxState)GetValue(StateProperty); }
            set { SetValue(StateProperty, value); }
        }
    }

    /// <summary>A group of layout items stacked in Orientation.</summary>
    public class LayoutGroup : StackPanel
    {
        public Thickness Padding { get; set; }

        /// <summary>Creates the group box that frames the group when it shows a header.</summary>
        protected virtual GroupBox CreateGroupBox()
        {
            return new GroupBox();
        }
    }

    public class LayoutControl : LayoutGroup
    {
    }
}
