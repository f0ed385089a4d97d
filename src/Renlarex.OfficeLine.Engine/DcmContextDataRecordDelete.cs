/*
 * Hands the row and its record metadata to a customizing handler before a record is deleted. The
 * handler can set Cancel and give a reason in CancelMessage, which start as false and null.
 */
using System.ComponentModel;
using Renlarex.OfficeLine.Shared.Customizing;
using ListIds = Renlarex.OfficeLine.Shared.Customizing.DcmDefinitionManager.DcmListId;

namespace Renlarex.OfficeLine.Engine
{
	[Description("DCMContext für Datensatz löschen")]
	public class DcmContextDataRecordDelete : DcmContextEngine
	{
		public DcmContextDataRecordDelete(object dataRecord, object row)
		{
			Row = row;
			DataRecord = dataRecord;
		}

		[Description("Datensatz (Typ: Row)")]
		public object Row { get; private set; }

		[Description("Datensatz-Metadaten (Typ: DataRecord)")]
		public object DataRecord { get; private set; }

		[Description("Das Löschen wurde abgebrochen")]
		public bool Cancel { get; set; }

		[Description("Grund für das Abbrechen")]
		public string CancelMessage { get; set; }
	}
}
