/*
 * Defines the XML shape of a tracking payload in the SData namespace, read or written with
 * XmlSerializer. Every property is a plain pass-through to its backing field. The lower-case
 * property names become the XML element names, and TrackingId is held only in memory.
 */
namespace Renlarex.Shared.ReportViewerControl {
    using System;
    using System.Xml.Serialization;

    /// <summary>
    /// XmlSerializer roots the document at element "tracking" in SDataNamespace, names the type
    /// "tracking--type", and with IsNullable false writes no xsi:nil root.
    /// </summary>
    [SerializableAttribute()]
    [XmlRootAttribute("tracking", Namespace=SDataNamespace, IsNullable=false)]
    [XmlTypeAttribute(TypeName="tracking--type", Namespace=SDataNamespace)]
    public class Tracking {

            /// <summary>
            /// The XML namespace of the SData payloads (tracking, diagnoses).
            /// </summary>
            internal const string SDataNamespace = "http://schemas.sage.com/sdata/2008/1";
            
            private string trackingIdField;
            
            private string phaseField;
            
            private string phaseDetailField;
            
            private decimal progressField;
            
            private int elapsedSecondsField;
            
            private int remainingSecondsField;
            
            private int pollingMillisField;

        /// <summary>
        /// XmlIgnore keeps TrackingId out of the XML, so after deserializing it stays null until
        /// code sets it.
        /// </summary>
        [XmlIgnore]
            public string TrackingId {
                    get {
                            return this.trackingIdField;
                    }
                    set {
                            this.trackingIdField = value;
                    }
            }
        
            /// <summary>
            /// The lower-case names here must match the payload's element names, because no
            /// XmlElement attribute renames them.
            /// </summary>
            public string phase {
                    get {
                            return this.phaseField;
                    }
                    set {
                            this.phaseField = value;
                    }
            }
            public string phaseDetail {
                    get {
                            return this.phaseDetailField;
                    }
                    set {
                            this.phaseDetailField = value;
                    }
            }
            public decimal progress {
                    get {
                            return this.progressField;
                    }
                    set {
                            this.progressField = value;
                    }
            }
            public int elapsedSeconds {
                    get {
                            return this.elapsedSecondsField;
                    }
                    set {
                            this.elapsedSecondsField = value;
                    }
            }
            public int remainingSeconds {
                    get {
                            return this.remainingSecondsField;
                    }
                    set {
                            this.remainingSecondsField = value;
                    }
            }
            public int pollingMillis {
                    get {
                            return this.pollingMillisField;
                    }
                    set {
                            this.pollingMillisField = value;
                    }
            }
    }
}
