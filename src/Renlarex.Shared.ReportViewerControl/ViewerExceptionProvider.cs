/*
 * Takes exceptions through Stimulsoft's IStiCustomExceptionProvider and shows them in an error
 * message box tied to the owner given at construction, captioned with the preview resource text.
 */
using System;
using Renlarex.Shared.ReportViewerControl.Properties;
using Renlarex.Shared.RealTimeData.Common;
using Stimulsoft.Base;

namespace Renlarex.Shared.ReportViewerControl
{
    public class ViewerExceptionProvider : IStiCustomExceptionProvider
    {
        private readonly object _owner;

        public event EventHandler<EventArgs<Exception>> OnError;

        public ViewerExceptionProvider(object owner)
        {
            _owner = owner;
        }

        protected virtual void RaiseOnError(EventArgs<Exception> e)
        {
            var oh = OnError;
            if (oh != null) oh(this, e);
        }

        /// <summary>
        /// Null exceptions and exceptions with an empty message are ignored. Anything thrown while
        /// showing the box is swallowed, so reporting an error never throws further.
        /// </summary>
        public void Show(Exception ex)
        {
            if (ex == null) return;
            if (string.IsNullOrEmpty(ex.Message)) return;


            try
            {
                MsgBox.Error(_owner, ex, Resources.Caption_Preview);

            }
            catch
            {
            }

        }


    }
}
