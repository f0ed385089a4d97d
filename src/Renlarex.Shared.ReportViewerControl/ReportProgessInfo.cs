namespace Renlarex.Shared.ReportViewerControl
{
    using System;
    using System.IO;

    /// <summary>
    /// One step of a report run as the <see cref="Viewer"/> reports it: the server's tracking
    /// (progress), its diagnoses or a local failure (<see cref="Error"/>), or the finished document
    /// (in memory or, for a large blob, as a local file). Location is the address it came from.
    /// </summary>
    public class ReportProgessInfo
    {
        public ReportProgessInfo(Tracking tracking, string location)
        {
            Type = ReportProgessInfoTypeEnum.TrackingType;
            Tracking = tracking;
            Location = location;
        }

        public ReportProgessInfo(Diagnoses diagnoses, string location)
        {
            Type = ReportProgessInfoTypeEnum.DiagnosesType;
            Diagnoses = diagnoses;
            Error = new DiagnosesException(diagnoses);
            Location = location;
        }

        public ReportProgessInfo(Exception error, string location)
        {
            Type = ReportProgessInfoTypeEnum.DiagnosesType;
            Error = error;
            Location = location;
        }

        public ReportProgessInfo(Stream data, string location)
        {
            Type = ReportProgessInfoTypeEnum.PreviewDataType;
            // A copy: the viewer disposes the response stream when it resets its request, before
            // the receiver reads the document.
            var copy = new MemoryStream();
            data.CopyTo(copy);
            copy.Position = 0;
            Data = copy;
            Location = location;
        }

        public ReportProgessInfo(string localFile, string location)
        {
            Type = ReportProgessInfoTypeEnum.PreviewDataType;
            LocalFile = localFile;
            Location = location;
        }

        public ReportProgessInfoTypeEnum Type { get; private set; }

        public Tracking Tracking { get; private set; }

        public Diagnoses Diagnoses { get; private set; }

        /// <summary>The failure of the run, null while it goes well.</summary>
        public Exception Error { get; private set; }

        /// <summary>The document, when it was received into memory.</summary>
        public Stream Data { get; private set; }

        /// <summary>The document, when it was received as a large blob into a local file.</summary>
        public string LocalFile { get; private set; }

        public string Location { get; private set; }

        /// <summary>
        /// The viewer sets it before raising OnReadComplete; a receiver that took the result
        /// clears it, otherwise the viewer raises the event again.
        /// </summary>
        public bool Canceled { get; set; }

        public int ProgressPercentage { get; set; }
    }
}
