/*
 * Names a context-menu function and a boolean State for a highlight macro call. Each is stored in
 * a private backing field.
 */
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	public class HighlightContextMenuButtonParameters : MacroParametersBase
	{
		private bool _state;
		public bool State
		{
			get { return _state; }
			set { _state = value; }
		}

		private string _functionName;
		public string FunctionName
		{
			get { return _functionName; }
			set { _functionName = value; }
		}

	}
}
