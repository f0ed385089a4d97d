using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Animation;

namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Headered content control that moves (Canvas.Left/Top) and resizes (Width/Height) itself
    /// with short animations. While one of them runs, IsAnimationPending is true.
    /// </summary>
    public class AnimatedHeaderedContentControl : HeaderedContentControl
    {
        /// <summary>
        /// Length of the move and resize animations.
        /// </summary>
        public static readonly Duration AnimationDuration = new Duration(TimeSpan.FromMilliseconds(300));

        private int _runningSizeAnimations;
        private int _runningPositionAnimations;

        /// <summary>
        /// Raised when a size animation has finished.
        /// </summary>
        public event EventHandler SizeAnimationCompleted;

        /// <summary>
        /// Raised when a position animation has finished.
        /// </summary>
        public event EventHandler PositionAnimationCompleted;

        public bool IsAnimationPending
        {
            get { return _runningSizeAnimations > 0 || _runningPositionAnimations > 0; }
        }

        /// <summary>
        /// Animates Width and Height to the given size. At the end the animations are removed and
        /// the target values stay as local values, so later sets are not overridden.
        /// </summary>
        public void AnimateSize(double width, double height)
        {
            _runningSizeAnimations += 2;
            Animate(WidthProperty, width, () => OnSizeAnimationStep());
            Animate(HeightProperty, height, () => OnSizeAnimationStep());
        }

        /// <summary>
        /// Animates Canvas.Left and Canvas.Top to the given position.
        /// </summary>
        public void AnimatePosition(double x, double y)
        {
            _runningPositionAnimations += 2;
            Animate(Canvas.LeftProperty, x, () => OnPositionAnimationStep());
            Animate(Canvas.TopProperty, y, () => OnPositionAnimationStep());
        }

        private void Animate(DependencyProperty property, double to, Action completed)
        {
            if (double.IsNaN(to))
            {
                BeginAnimation(property, null);
                completed();
                return;
            }

            var animation = new DoubleAnimation(to, AnimationDuration)
            {
                DecelerationRatio = 0.8,
                FillBehavior = FillBehavior.Stop
            };
            animation.Completed += (sender, e) => completed();

            // The local value is set first, so the property keeps the target once the animation
            // stops (FillBehavior.Stop).
            SetValue(property, to);
            BeginAnimation(property, animation, HandoffBehavior.SnapshotAndReplace);
        }

        private void OnSizeAnimationStep()
        {
            _runningSizeAnimations = Math.Max(0, _runningSizeAnimations - 1);
            if (_runningSizeAnimations == 0 && SizeAnimationCompleted != null)
                SizeAnimationCompleted(this, EventArgs.Empty);
        }

        private void OnPositionAnimationStep()
        {
            _runningPositionAnimations = Math.Max(0, _runningPositionAnimations - 1);
            if (_runningPositionAnimations == 0 && PositionAnimationCompleted != null)
                PositionAnimationCompleted(this, EventArgs.Empty);
        }
    }
}
