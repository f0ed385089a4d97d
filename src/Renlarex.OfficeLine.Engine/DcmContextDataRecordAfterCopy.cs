/*
 * Hands the copied row and its record metadata, both as untyped objects, to a customizing handler
 * after a record was copied. The handler can fill in Message.
 */
using System.ComponentModel;
using Renlarex.OfficeLine.Shared.Customizing;

namespace Renlarex.OfficeLine.Engine
{
	[Description("DCMContext für nach Datensatz Kopieren")]
	public class DcmContextDataRecordAfterCopy : DcmContextEngine
	{
		public DcmContextDataRecordAfterCopy(object dataRecord, object row)
		{
			Row = row;
			DataRecord = dataRecord;
		}

		[Description("Datensatz (Typ: Row)")]
		public object Row { get; private set; }

		[Description("Datensatz-Metadaten (Typ: DataRecord)")]
		public object DataRecord { get; private set; }

		[Description("Nachricht")]
		public string Message { get; set; }
	}
}
