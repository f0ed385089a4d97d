/*
 * Selection dialog call for PartKey in an ApplicationContext. It carries input and output
 * NamedParameters, a flag not to save input values, and Cancel.
 */
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	public class SelectionDialogParameters : MacroParametersBase
	{
		public string PartKey { get; set; }
		public ApplicationContext Context { get; set; }
		public NamedParameters InParameters { get; set; }
		public NamedParameters OutParameters { get; set; }
		public bool DoNotSaveInputValues { get; set; }
		public bool Cancel { get; set; }
	}
}
