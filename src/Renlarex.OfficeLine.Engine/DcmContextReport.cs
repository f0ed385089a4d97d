/*
 * Context objects handed to report customizing handlers. A base class holds the report key, the
 * report metadata and the parameters as untyped objects. Subclasses cover before and after
 * rendering, before a print request and before saving to Dms. They add the report object, the
 * storage location of the rendered report, or boolean flags that the handler can set.
 */
using System.ComponentModel;
using Renlarex.OfficeLine.Shared.Customizing;
using ListIds = Renlarex.OfficeLine.Shared.Customizing.DcmDefinitionManager.DcmListId;

namespace Renlarex.OfficeLine.Engine
{
	[Description("Basis-Klasse für Reporting DCM-Context")]
	public class DcmContextReport : DcmContextEngine
	{
		/// <summary>
		/// Because this constructor is internal, only types in this assembly can derive from the
		/// base class.
		/// </summary>
		internal DcmContextReport(string reportKey, object reportPart, object parameters)
		{
			ReportKey = reportKey;
			ReportPart = reportPart;
			Parameters = parameters;
		}

		[Description("Schlüssel des Berichts")]
		public string ReportKey { get; private set; }

		[Description("Berichtsmetadaten (Typ: ReportPart)")]
		public object ReportPart { get; private set; }

		[Description("Paramter (Typ: NamedParameters)")]
		public object Parameters { get; private set; }
	}

	[Description("DCM-Context vor dem Rendern eines Berichts")]
	public class DcmContextReportBeforeRender : DcmContextReport
	{
		[Description("Berichtsdefinition (Typ: StiReport noch nicht gerendert)")]
		public object Report { get; private set; }

	    public DcmContextReportBeforeRender(string reportKey, object reportPart, object report, object parameters) : base(reportKey, reportPart, parameters)
		{
			Report = report;
		}
	}

	[Description("DCM-Context nach dem Rendern eines Berichts")]
	public class DcmContextReportAfterRender : DcmContextReport
	{
		[Description("Berichtsdefinition (Typ: StiReport gerendert)")]
		public object Report { get; private set; }

        public DcmContextReportAfterRender(string reportKey, object reportPart, object report, object parameters, string location) : base(reportKey, reportPart, parameters)
		{
			Report = report;
			Location = location;
		}

		[Description("Speicherort des gerenderten Berichts im BlobStorage")]
		public string Location { get; private set; }
	}

	public class DcmContextReportBeforePrintRequest : DcmContextReport
	{
        public DcmContextReportBeforePrintRequest(string reportKey, object reportPart, object parameters) : base(reportKey, reportPart, parameters)
		{
			// This is also the default value of a bool, so the assignment only makes the starting
			// state explicit.
			SuppressDefaultPrint = false;
		}

		[Description("Stanadrd-Druck nicht ausführen")]
		public bool SuppressDefaultPrint { get; set; }
	}

	public class DcmContextReportBeforeSaveToDms : DcmContextReport
	{
        /// <summary>
        /// This context has no report part, so ReportPart is always null here.
        /// </summary>
        public DcmContextReportBeforeSaveToDms(string reportKey, object parameters) : base(reportKey, null, parameters)
		{
			// Both flags start false, and a handler can set each one independently.
			Handled = false;
			Cancel = false;
		}

		[Description("Archivierung wurde von DCM behandelt, die Standard-Methode zum Speichern nach DMS wird nicht aufgerufen.")]
		public bool Handled { get; set; }

		[Description("Die Archivierung konnte nicht vorgenommen werden. Der physikalische Druck muss daher abgebrochen werden.")]
		public bool Cancel { get; set; }
	}
}
