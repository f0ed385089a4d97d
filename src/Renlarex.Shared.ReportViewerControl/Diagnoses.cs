namespace Renlarex.Shared.ReportViewerControl {
    using System;
    using System.Xml.Serialization;

    /// <summary>
    /// XML shape of the SData diagnoses the server returns instead of a result; element names
    /// follow the lower-case property names, as in <see cref="Tracking"/>.
    /// </summary>
    [Serializable]
    [XmlRoot("diagnoses", Namespace = Tracking.SDataNamespace, IsNullable = false)]
    [XmlType(TypeName = "diagnoses--type", Namespace = Tracking.SDataNamespace)]
    public class Diagnoses {
        [XmlElement("diagnosis")]
        public Diagnosis[] diagnosis { get; set; }
    }

    /// <summary>
    /// One SData diagnosis: severity, codes, message, stack trace of the server and payload path.
    /// </summary>
    [Serializable]
    [XmlType(TypeName = "diagnosis--type", Namespace = Tracking.SDataNamespace)]
    public class Diagnosis {
        public string severity { get; set; }
        public string sdataCode { get; set; }
        public string applicationCode { get; set; }
        public string message { get; set; }
        public string stackTrace { get; set; }
        public string payloadPath { get; set; }
    }
}
