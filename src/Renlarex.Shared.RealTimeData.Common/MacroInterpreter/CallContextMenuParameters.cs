using System;
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{

	public class CallContextMenuParameters : MacroParametersBase
	{
		public string FunctionName { get; set; }
		public ApplicationContext Context { get; set; }
		public NamedParameters Parameters { get; set; }

		/// <summary>
		/// Builds a fresh list on each read, typing every value from its literal form; a null
		/// Parameters is replaced by an empty list first, so this never returns null.
		/// </summary>
		public NamedParameters NamedParameters
		{
			get { 
				NamedParameters list = new NamedParameters();

				if (Parameters == null) {
					Parameters = new NamedParameters();
				}
				
				foreach (NamedParameter param in Parameters) {
					var val = param.Value;
					var dType = Enumerations.DataTypeSimple.Undefined;
					if (string.IsNullOrEmpty(val))
						val = string.Empty;
					// Values starting with "#" are dates; all "#" at both ends are trimmed, and
					// texts shorter than 10 characters count as a time when they contain ":" and
					// as a date when they contain "-".
					if (val.StartsWith("#")) {
						dType = Enumerations.DataTypeSimple.DateTime;
						val = val.Trim(new char[] { '#' });
						if (val.Length < 10) {
							if (val.Contains(":"))
								dType = Enumerations.DataTypeSimple.Time;
							if (val.Contains("-"))
								dType = Enumerations.DataTypeSimple.Date;
						}
					}

					// Quoted values are strings: outer quotes are trimmed and doubled quotes
					// become single ones, e.g. "say ""hi""" becomes say "hi".
					if (val.StartsWith("\"")) {//es ist ein String
						dType = Enumerations.DataTypeSimple.String;
						val = val.Trim(new char[] { '"' });
						val = val.Replace("\"\"", "\"");
					}

					decimal newDecimal;
					int newInt;
					bool newBool;
					// Numeric parsing runs last and is skipped for quoted values, so "\"42\"" stays
					// String. Integer is tried before Decimal, so whole numbers are typed Integer.
					if (dType != Enumerations.DataTypeSimple.String) {
						if (int.TryParse(val, out newInt))
							dType = Enumerations.DataTypeSimple.Integer;
						else if (decimal.TryParse(val, out newDecimal))
							dType = Enumerations.DataTypeSimple.Decimal;
						else if (bool.TryParse(val, out newBool))
							dType = Enumerations.DataTypeSimple.Boolean;
					}

					var newParame = new NamedParameter { Name = param.Name, Value = val, DataType = dType };
					list.Add(newParame);
				}

				return list;
			}
		}

		/// <summary>
		/// used to set whether a function should be autocorrected or not
		/// </summary>
		public bool AutoCorrect { get; set; }

		/// <summary>
		/// used to set whether we are descending from the first to the second level of data or not
		/// </summary>
		public bool SkipToDataLevel { get; set; }

		/// <summary>
		/// Cancel, CancelMessage and ReturnException let the handler report an abort or a failure
		/// back to the caller.
		/// </summary>
		public bool Cancel { get; set; }

		public string CancelMessage { get; set; }

		public Exception ReturnException { get; set; }
	}


}
