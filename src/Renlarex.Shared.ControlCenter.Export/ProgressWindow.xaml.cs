/*
 * Shows a non-modal window that reports page progress for an export and implements
 * IProgressContext. Init must run first, because UpdateProgress reads the text pattern that Init
 * builds. Each UpdateProgress call repaints the bar and sets the presenter's IsBusy to true, and
 * Finish sets it back to false and hides the window. Release closes the window for good.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Threading;
using Renlarex.Shared.ControlCenter.Theme.SilverGreen;

namespace Renlarex.Shared.ControlCenter.Export
{
	/// <summary>
	/// Interaction logic for ProgressWindow.xaml
	/// </summary>
	public partial class ProgressWindow : Window, IProgressContext
	{

		private bool cancel;

		#region Dispatcher frame.

		/// <summary>
		/// Pushes a nested dispatcher loop that ends when ExitFrame runs at the given priority, so
		/// pending work at that priority or higher, such as rendering, is processed first. Any
		/// exception is swallowed.
		/// </summary>
		public void DoEvents(DispatcherPriority priority)
		{
			try
			{
				var frame = new DispatcherFrame();
				var operation = Dispatcher.CurrentDispatcher.BeginInvoke(priority, _exitFrameCallback, frame);
				Dispatcher.PushFrame(frame);
				if (operation.Status != DispatcherOperationStatus.Completed)
					operation.Abort();
			}
			catch (Exception)
			{
			}
		}

		private static object ExitFrame(object state)
		{
			if (null != state)
			{
				var frame = state as DispatcherFrame;
				if (null != frame)
					frame.Continue = false;
			}

			return null;
		}

		private DispatcherOperationCallback _exitFrameCallback = ExitFrame;
		#endregion Dispatcher frame.

		private ExportPresenter pres;
		private String TextPattern;

		public ProgressWindow(ExportPresenter presenter)
		{
			Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(this);
			InitializeComponent();
			pres = presenter;
		}

		private void Window_Loaded(object sender, RoutedEventArgs e)
		{

		}

		#region Implementation of IProgressContext

		public void Init(string text, int MaxPages){
			// Only $2 is filled here. $1 is filled per page by UpdateProgress, so with 10 pages
			// "Page $1 of $2" becomes "Page $1 of 10".
			TextPattern = text.Replace("$2", MaxPages.ToString());
			Progress.Maximum = MaxPages;
            cancel = false;

			if (!this.IsActive)
			{
				this.Show();
			}

			this.Cursor = Cursors.Wait;
		}

		public void UpdateProgress(int Page){
			DoEvents(DispatcherPriority.Render);
            // Page numbers above the maximum are clamped, so for example 12 of 10 shows as 10.
            if (Page > Progress.Maximum)
			    Page = (int)Progress.Maximum;
			StatusText.Text = TextPattern.Replace("$1", Page.ToString());
			Progress.Value = Page;

            if (!this.IsActive)
            {
                this.Show();
            }


            pres.IsBusy = true;
	    }

		public bool Canceled
		{
            get { return cancel; }
        }

		public void Finish()
        {
            pres.IsBusy = false;
			this.Cursor = Cursors.Arrow;
			this.Hide();
        }

		public void Release()
		{
            this.Close();
        }

        #endregion //Implementation of IProgressContext
    }

}
