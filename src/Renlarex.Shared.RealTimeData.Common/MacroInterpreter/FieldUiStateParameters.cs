/*
 * Property bag for a macro call that sets a boolean State on a field, identified by FieldName and
 * SubForm. Each property wraps a private field.
 */
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	public class FieldUiStateParameters : MacroParametersBase
	{
		private bool _state;
		public bool State
		{
			get { return _state; }
			set { _state = value; }
		}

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
