/*
 * Receives the reporting client's calls over the named pipe and turns each into an event on this
 * one instance, decoding the byte arrays with BinConverter into NamedParameters, ReportPart,
 * exceptions or ReportParameters. Calls that return data (the ref parameters, RaiseSendDms,
 * RaiseDesignerPreview, GetNamedParameters, GetReportParameters) let handlers change or replace
 * the event argument's Value, and that Value is what goes back to the client. WindowHandle is
 * overwritten by RaisePreviewAvailable and RaiseDesignerOpen, and CanPrint answers from
 * CanPrintProperty. With no handler attached, a call either does nothing or sends back the decoded
 * input or an empty default.
 */
using System;
using System.ServiceModel;
using Renlarex.Shared.RealTimeData.Common;

namespace Renlarex.Shared.ReportViewerControl.Communication
{
  /// <summary>
  /// ReportEventServiceHost hands WCF an existing instance, which WCF only accepts in single
  /// instance mode, so the handlers attached to that object see every call; exceptions thrown by
  /// handlers reach the client as fault details.
  /// </summary>
  [ServiceBehavior(InstanceContextMode = InstanceContextMode.Single, IncludeExceptionDetailInFaults = true)]
  public class ReportEventService : IReportEventService
  {
    #region events

    #region viewer and preview

    /// <summary>
    /// Value is the exit code the client reports.
    /// </summary>
    public event EventHandler<EventArgs<int>> OnViewerClose;
    public event EventHandler<EventArgs<Exception>> OnViewerError;
    public event EventHandler<EventArgs<NamedParameters>> OnPreviewAvailable;
    public event EventHandler<EventArgs<NamedParameters>> OnViewComplete;

    #endregion viewer and preview

    #region printing

    public event EventHandler<EventArgs<NamedParameters>> OnPrinting;
    public event EventHandler<EventArgs> OnReadyForPrinting;
    public event EventHandler<EventArgs<NamedParameters>> OnPrintComplete;
    public event EventHandler<EventArgs<NamedParameters>> OnSendEmail;
    /// <summary>
    /// Value is the client's canceled flag; a handler sets it to true to cancel, and RaiseSendDms
    /// passes it back.
    /// </summary>
    public event EventHandler<EventArgs<bool>> OnSendDms;

    #endregion printing

    /// <summary>
    /// Handlers fill or replace the empty NamedParameters that GetNamedParameters starts with.
    /// </summary>
    public event EventHandler<EventArgs<NamedParameters>> OnGetNamedParameters;

    #region designer

    public event EventHandler<EventArgs<int>> OnDesignerOpen;
    public event EventHandler<EventArgs<ReportPart>> OnDesignerClose;
    public event EventHandler<EventArgs<Exception>> OnDesignerError;
    public event EventHandler<EventArgs<ReportPart>> OnDesignerSave;
    public event EventHandler<EventArgs<ReportPart>> OnDesignerDelete;
    public event EventHandler<EventArgs<ReportPart>> OnDesignerGetReport;
    public event EventHandler<EventArgs<ReportPart>> OnDesignerGetOriginalReport;
    public event EventHandler<EventArgs<PreviewInfo>> OnDesignerPreview;

    #endregion designer

    #region misc

    public event EventHandler<EventArgs<ReportParameters>> OnGetReportParameters;

    /// <summary>
    /// Holds the handle of the last RaisePreviewAvailable or RaiseDesignerOpen call, whichever came
    /// later.
    /// </summary>
    public int WindowHandle { get; private set; }

    /// <summary>
    /// Set to the pipe URI by ReportEventServiceHost; here it is only written to the KeepAlive log.
    /// </summary>
    public string PipeAddress { get; set; }
    /// <summary>
    /// Value that CanPrint returns to the client.
    /// </summary>
    public bool CanPrintProperty { get; set; }

    #endregion misc

    #endregion events

    #region IReportEventService Implementations

    public void KeepAlive()
    {
      TraceLog.Logger.Verbose(String.Format("Pipe Service {0} KeepAlive", PipeAddress));
    }

    public void RaiseHostError(string action, Exception ex)
    {
      // Only the actions "design" and "view" are routed; for any other action the exception is
      // dropped.
      switch (action)
      {
        case "design":
          if (OnDesignerError != null)
            OnDesignerError(this, new EventArgs<Exception>(ex)); break;
        case "view":
          if (OnViewerError != null)
            OnViewerError(this, new EventArgs<Exception>(ex)); break;
      }
    }

    public void RaiseViewerClose(int exitCode)
    {
      if (OnViewerClose != null)
        OnViewerClose(this, new EventArgs<int>(exitCode));
    }

    /// <summary>
    /// If the bytes decode to something that is not an Exception, handlers receive null.
    /// </summary>
    public void RaiseViewerError(byte[] data)
    {
      if (OnViewerError != null)
        OnViewerError(this, new EventArgs<Exception>(BinConverter.ToObject(data) as Exception));
    }

    public void RaisePreviewAvailable(int windowHandle, byte[] data)
    {
      // Stored before the handlers run, so they can already read WindowHandle.
      this.WindowHandle = windowHandle;
      if (OnPreviewAvailable != null)
        OnPreviewAvailable(this, new EventArgs<NamedParameters>(BinConverter.ToNamedParameters(data)));
    }

    public void RaiseViewComplete(byte[] data)
    {
      if (OnViewComplete != null)
        OnViewComplete(this, new EventArgs<NamedParameters>(BinConverter.ToNamedParameters(data)));
    }

    public void RaisePrinting(byte[] data)
    {
      if (OnPrinting != null)
        OnPrinting(this, new EventArgs<NamedParameters>(BinConverter.ToNamedParameters(data)));
    }

    public bool CanPrint()
    {
      return CanPrintProperty;
    }

    public void RaisePrintComplete(byte[] data)
    {
      if (OnPrintComplete != null)
        OnPrintComplete(this, new EventArgs<NamedParameters>(BinConverter.ToNamedParameters(data)));
    }

    public void RaiseSendEmail(byte[] data)
    {
      if (OnSendEmail != null)
        OnSendEmail(this, new EventArgs<NamedParameters>(BinConverter.ToNamedParameters(data)));
    }

    /// <summary>
    /// The client's value goes in as Value, handlers may change it, and the result goes back
    /// through ref; with no handler it comes back unchanged.
    /// </summary>
    public void RaiseSendDms(ref bool canceled)
    {
      if (OnSendDms != null)
      {
        var args = new EventArgs<bool>(canceled);
        OnSendDms(this, args);
        canceled = args.Value;
      }
    }

    public byte[] GetNamedParameters()
    {
      // Starting with an empty set means the client gets an encoded set back even when no handler
      // is attached.
      var namedParams = new NamedParameters();
      if (OnGetNamedParameters != null)
      {
        var args = new EventArgs<NamedParameters>(namedParams);
        OnGetNamedParameters(this, args);
        namedParams = args.Value;
      }
      return BinConverter.FromNamedParameters(namedParams);
    }

    public void RaiseReadyForPrinting()
    {
      if (OnReadyForPrinting != null)
        OnReadyForPrinting(this, new System.EventArgs());
    }

    public void RaiseDesignerOpen(int windowHandle)
    {
      this.WindowHandle = windowHandle;
      if (OnDesignerOpen != null)
        OnDesignerOpen(this, new EventArgs<int>(windowHandle));
    }

    public void RaiseDesignerClose(byte[] data)
    {
      if (OnDesignerClose != null)
        OnDesignerClose(this, new EventArgs<ReportPart>(BinConverter.ToReportPart(data)));
    }

    public void RaiseDesignerError(byte[] data)
    {
      if (OnDesignerError != null)
        OnDesignerError(this, new EventArgs<Exception>(BinConverter.ToObject(data) as Exception));
    }

    /// <summary>
    /// The decoded part goes to the handlers only; nothing is returned to the client.
    /// </summary>
    public void RaiseDesignerSave(byte[] data)
    {
      var rep = BinConverter.ToReportPart(data);
      var args = new EventArgs<ReportPart>(rep);
      if (OnDesignerSave != null)
        OnDesignerSave(this, args);
    }

    /// <summary>
    /// Decode, let handlers change or replace the part, then encode Value back into data; with no
    /// handler the client receives the original part re-encoded.
    /// </summary>
    public void RaiseDesignerDelete(ref byte[] data)
    {
      var rep = BinConverter.ToReportPart(data);
      var args = new EventArgs<ReportPart>(rep);
      if (OnDesignerDelete != null)
        OnDesignerDelete(this, args);
      data = BinConverter.FromReportPart(args.Value);
    }

    public void RaiseDesignerGetReport(ref byte[] data)
    {
      var rep = BinConverter.ToReportPart(data);
      var args = new EventArgs<ReportPart>(rep);
      if (OnDesignerGetReport != null)
        OnDesignerGetReport(this, args);
      data = BinConverter.FromReportPart(args.Value);
    }

    public void RaiseDesignerGetOriginalReport(ref byte[] data)
    {
      var rep = BinConverter.ToReportPart(data);
      var args = new EventArgs<ReportPart>(rep);
      if (OnDesignerGetOriginalReport != null)
        OnDesignerGetOriginalReport(this, args);
      data = BinConverter.FromReportPart(args.Value);
    }

    public void RaiseDesignerPreview(byte[] reportPart, string contentType, out bool success,
                                     out byte[] previewData, out byte[] exception)
    {
      // Empty arrays, not null, are the defaults; the proxy reads an empty exception array as no
      // exception.
      previewData = new byte[0];
      exception = new byte[0];
      PreviewInfo info = new PreviewInfo { ReportPart = BinConverter.ToReportPart(reportPart), ContentType = contentType };
      EventArgs<PreviewInfo> args = new EventArgs<PreviewInfo>(info);
      if (OnDesignerPreview != null)
        OnDesignerPreview(this, args);
      success = args.Value.Success;
      if (args.Value != null)
      {
        // Handler output is copied only where it was set, so unset fields keep the empty defaults.
        if (args.Value.PreviewData != null)
          previewData = args.Value.PreviewData;
        if (args.Value.Ex != null)
          exception = BinConverter.FromObject(args.Value.Ex);
      }
    }

    /// <summary>
    /// Same pattern as GetNamedParameters: an empty ReportParameters is sent back when no handler
    /// replaces it.
    /// </summary>
    public byte[] GetReportParameters()
    {
      var parameters = new ReportParameters();
      if (OnGetReportParameters != null)
      {
        var args = new EventArgs<ReportParameters>(parameters);
        OnGetReportParameters(this, args);
        parameters = args.Value;
      }
      return BinConverter.FromReportParameters(parameters);
    }

    #endregion IReportEventService Implementations
  }
}
