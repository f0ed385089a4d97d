/*
 * Identifies a data-reference field by FieldName and SubForm for a refresh macro call. Both
 * properties wrap private fields.
 */
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	public class RefreshDataReferenceParameters : MacroParametersBase
	{
		private string _subForm;
		public string SubForm
		{
			get { return _subForm; }
			set { _subForm = value; }
		}

		private string _fieldName;
		public string FieldName
		{
			get { return _fieldName; }
			set { _fieldName = value; }
		}
	}
}
