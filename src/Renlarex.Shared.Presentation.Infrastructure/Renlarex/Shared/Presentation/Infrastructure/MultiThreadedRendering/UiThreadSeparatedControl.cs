/*
 * The control owns one HostVisual child, and a dedicated STA thread attaches the factory's element
 * to it through a VisualTarget-backed presentation source, which lets visuals from two dispatchers
 * be composed into one tree. Size flows one way: the UI thread measures and arranges itself, then
 * posts the final size to the content thread, where Layout measures and arranges the content.
 * OnLoaded blocks until that thread has built and laid out the element, so _contentDispatcher and
 * _content are set before the arrange it requests. OnUnloaded shuts that dispatcher down and
 * clears the fields, so a later Loaded builds fresh content.
 */
using System;
using System.Threading;
using System.Windows;
using System.Windows.Media;
using System.Windows.Threading;

namespace Renlarex.Shared.Presentation.Infrastructure.MultiThreadedRendering
{
    /// <summary>
    /// Shows an element that lives on its own UI thread, so that it keeps rendering (for example
    /// an animation) while the main UI thread is busy. The element is built by the factory on
    /// that thread when the control is loaded, and the thread ends when the control is unloaded.
    /// The control takes the size its parent offers.
    /// </summary>
    public class UiThreadSeparatedControl : FrameworkElement
    {
        private readonly Func<FrameworkElement> _createContent;
        private HostVisual _hostVisual;
        private Dispatcher _contentDispatcher;
        private FrameworkElement _content;

        public UiThreadSeparatedControl(Func<FrameworkElement> createContent)
        {
            _createContent = createContent ?? throw new ArgumentNullException(nameof(createContent));
            Loaded += OnLoaded;
            Unloaded += OnUnloaded;
        }

        /// <summary>
        /// The single visual child exists only between Loaded and Unloaded.
        /// </summary>
        protected override int VisualChildrenCount => _hostVisual == null ? 0 : 1;

        protected override Visual GetVisualChild(int index)
        {
            if (_hostVisual == null || index != 0)
                throw new ArgumentOutOfRangeException(nameof(index));
            return _hostVisual;
        }

        /// <summary>
        /// Infinite space is reported as 0 because the control has no desired size of its own, and
        /// a finite offer is taken whole: an offer of 300 x infinity measures as 300 x 0.
        /// </summary>
        protected override Size MeasureOverride(Size availableSize)
        {
            return new Size(double.IsInfinity(availableSize.Width) ? 0 : availableSize.Width,
                            double.IsInfinity(availableSize.Height) ? 0 : availableSize.Height);
        }

        protected override Size ArrangeOverride(Size finalSize)
        {
            // Null before OnLoaded has started the content thread and after unloading, so those
            // arranges post nothing; otherwise the size goes to the content thread, which owns
            // _content and is the only thread allowed to lay it out.
            var dispatcher = _contentDispatcher;
            dispatcher?.BeginInvoke(new Action(() => Layout(finalSize)));
            return finalSize;
        }

        private void OnLoaded(object sender, RoutedEventArgs e)
        {
            // A second Loaded while the content thread runs would otherwise start another thread
            // and add another host visual.
            if (_hostVisual != null)
                return;

            _hostVisual = new HostVisual();
            AddVisualChild(_hostVisual);

            var hostVisual = _hostVisual;
            var size = RenderSize;
            var started = new ManualResetEventSlim();
            var thread = new Thread(() =>
            {
                // Read here because a dispatcher belongs to the thread that first asks for it.
                _contentDispatcher = Dispatcher.CurrentDispatcher;
                var source = new VisualTargetPresentationSource(hostVisual);
                // The factory runs on the content thread, so the element belongs to this thread's
                // dispatcher and only this thread may touch it.
                _content = _createContent();
                source.RootVisual = _content;
                Layout(size);
                // Signals OnLoaded only after both fields are assigned and the first layout is
                // done.
                started.Set();
                // Pumps until OnUnloaded's BeginInvokeShutdown; only then is the source disposed,
                // detaching the content from the host visual.
                Dispatcher.Run();
                source.Dispose();
            });
            // WPF elements need an STA thread, and IsBackground lets the process exit even if the
            // control is never unloaded.
            thread.SetApartmentState(ApartmentState.STA);
            thread.IsBackground = true;
            thread.Start();
            // Blocks the UI thread until the factory has returned, so ArrangeOverride finds the
            // dispatcher set.
            started.Wait();
            // Forces an arrange pass so the control's final size is posted to the new content
            // thread.
            InvalidateArrange();
        }

        private void OnUnloaded(object sender, RoutedEventArgs e)
        {
            if (_hostVisual == null)
                return;

            // Send priority puts the shutdown ahead of Layout calls still queued, and the fields
            // are cleared right after so ArrangeOverride posts nothing more.
            _contentDispatcher?.BeginInvokeShutdown(DispatcherPriority.Send);
            RemoveVisualChild(_hostVisual);
            _hostVisual = null;
            _contentDispatcher = null;
            _content = null;
        }

        /// <summary>Runs on the content thread.</summary>
        private void Layout(Size size)
        {
            // A Layout queued before unloading finds _content cleared and does nothing.
            if (_content == null)
                return;
            _content.Measure(size);
            _content.Arrange(new Rect(size));
        }

        /// <summary>
        /// Presentation source that puts the content into the visual tree of the host.
        /// </summary>
        private sealed class VisualTargetPresentationSource : PresentationSource, IDisposable
        {
            private readonly VisualTarget _visualTarget;

            public VisualTargetPresentationSource(HostVisual hostVisual)
            {
                _visualTarget = new VisualTarget(hostVisual);
            }

            public override Visual RootVisual
            {
                get => _visualTarget.RootVisual;
                set
                {
                    var old = _visualTarget.RootVisual;
                    _visualTarget.RootVisual = value;
                    // Tells the PresentationSource base that the root changed, so the new root's
                    // subtree is associated with this source and the old root's association ends.
                    RootChanged(old, value);
                }
            }

            public override bool IsDisposed => false;

            /// <summary>
            /// WPF renders the root visual through this target, which forwards it into the
            /// HostVisual on the UI thread.
            /// </summary>
            protected override CompositionTarget GetCompositionTargetCore() => _visualTarget;

            public void Dispose()
            {
                _visualTarget.Dispose();
            }
        }
    }
}
