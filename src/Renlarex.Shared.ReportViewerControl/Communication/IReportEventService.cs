/*
 * WCF service contract through which report viewer and designer activity is reported as calls
 * carrying byte arrays, window handles and exit codes. Operations marked IsOneWay = true return as
 * soon as the message is sent, so they can neither return data nor surface service faults. The
 * remaining operations are two-way: the caller blocks until the service replies, which is how
 * return values and ref and out arguments come back.
 */
using System.ServiceModel;


namespace Renlarex.Shared.ReportViewerControl.Communication
{
    [ServiceContract]
    public interface IReportEventService
    {
        [OperationContract(IsOneWay = true)]
        void KeepAlive();

        [OperationContract(IsOneWay = true)]
        void RaiseViewerClose(int exitCode);

        [OperationContract(IsOneWay = true)]
        void RaiseViewerError(byte[] data);

        /// <summary>
        /// Two-way although it returns nothing, so the caller waits until the service has finished
        /// handling the preview.
        /// </summary>
        [OperationContract()]
        void RaisePreviewAvailable(int windowHandle, byte[] data);

        [OperationContract(IsOneWay = true)]
        void RaiseViewComplete(byte[] data);

        [OperationContract(IsOneWay = true)]
        void RaisePrinting(byte[] data);

        [OperationContract(IsOneWay = true)]
        void RaiseReadyForPrinting();

        [OperationContract()]
        bool CanPrint();

        [OperationContract(IsOneWay = true)]
        void RaisePrintComplete(byte[] data);

        [OperationContract()]
        void RaiseSendEmail(byte[] data);

        /// <summary>
        /// The service can set canceled, and the changed value travels back in the reply.
        /// </summary>
        [OperationContract()]
        void RaiseSendDms(ref bool canceled);

        [OperationContract()]
        byte[] GetNamedParameters();

        [OperationContract()]
        void RaiseDesignerOpen(int windowHandle);

        [OperationContract(IsOneWay = true)]
        void RaiseDesignerClose(byte[] data);

        [OperationContract()]
        void RaiseDesignerError(byte[] data);

        [OperationContract(IsOneWay = true)]
        void RaiseDesignerSave(byte[] data);

        /// <summary>
        /// The array is sent and then replaced by the one the service returns.
        /// </summary>
        [OperationContract(IsOneWay =false)]
        void RaiseDesignerDelete(ref byte[] data);

        [OperationContract(IsOneWay = false)]
        void RaiseDesignerGetReport(ref byte[] data);

        [OperationContract(IsOneWay = false)]
        void RaiseDesignerGetOriginalReport(ref byte[] data);

        /// <summary>
        /// The out values exist only in the reply; success tells whether previewData or exception
        /// should be read.
        /// </summary>
        [OperationContract(IsOneWay = false)]
        void RaiseDesignerPreview(byte[] reportPart, string contentType, out bool success, out byte[] previewData, out byte[] exception);

        [OperationContract()]
        byte[] GetReportParameters();
    }
}
