/*
 * Runs a macro one step at a time. For each step, Run either executes the command or only tracks
 * control flow. Executed commands resolve their parameters through SolveExpression and
 * ReplacePlaceholders, then hand the work to the MacroHandler. The If, ElseIf, Else and EndIf
 * steps keep a stack of IfData snapshots so each nesting level can save and restore the execution
 * flags. Foreach switches into a collecting mode, buffers lines until the matching EndForeach,
 * then replays them through Run for every item. Local variables live in _localVars as operand
 * text, and several commands write result variables such as _Canceled and _DialogResult into it.
 * Reset returns all this shared state to its start values.
 */
namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	using Renlarex.Core.Logging;
	using Renlarex.Core.Tools;
	using Renlarex.Shared.RealTimeData.Common;
	using Renlarex.Shared.RealTimeData.Common.Evaluator;
	using Renlarex.Shared.RealTimeData.Common.Properties;
	using Renlarex.Shared.RealTimeData.Common.Utilities;
	using System;
	using System.Collections.Generic;
	using System.Diagnostics.CodeAnalysis;
	using System.Globalization;
	using System.Linq;

	/// <summary>
	/// Stellt Methoden und Eigenschaften des Makroverarbeiters zur Verfügung
	/// </summary>
	internal class MacroInterpreter
	{
		#region "members"

		/// <summary>
		/// Target of every command and source of field values, states and messages while
		/// placeholders are resolved.
		/// </summary>
		private readonly MacroHandler _handler;
		/// <summary>
		/// Collects ad hoc filter parameters across SetAdhocFilterSearch steps; a parameter with a
		/// name already present is updated rather than added again, and Reset empties the
		/// collection.
		/// </summary>
		private readonly AdHocFilterSearchParameters _adHocSearchParameters = new AdHocFilterSearchParameters();
		/// <summary>
		/// Stack of open If blocks, innermost last; LoadIfData restores the flags from the top
		/// entry and StoreIfData writes them back.
		/// </summary>
		private readonly List<IfData> _ifStatements = new List<IfData>();
		/// <summary>
		/// Stack of open Foreach loops, innermost last; while _foreachBlock is set the top entry
		/// receives the collected lines.
		/// </summary>
		private readonly List<ForeachData> _foreachStatements = new List<ForeachData>();
		/// <summary>
		/// When false, Run skips the command switch; the step is then only used for foreach
		/// collection or If nesting bookkeeping.
		/// </summary>
		private bool _executeMacro = true;
		private bool _ifBlock;
		private bool _elseBlock;
		private bool _elseIfBlock;
		/// <summary>
		/// Set by ForEachStart and cleared by ForEachEnd at the matching EndForeach; while set,
		/// lines are collected instead of run and the trailing Else/ElseIf/EndIf handling in Run is
		/// skipped.
		/// </summary>
		private bool _foreachBlock;
		/// <summary>
		/// True while no branch of the current If has matched yet, so a later ElseIf may still
		/// evaluate its condition or an Else may still run.
		/// </summary>
		private bool _executeElse;

		/// <summary>
		/// Line of the step being run; ForEachCollect stores it with each buffered line so a replay
		/// passes the same number back into Run.
		/// </summary>
		public int LineNumber;
		public Macro CurrentMacro;
		/// <summary>
		/// Names begin with an underscore. Values are kept as operand text: strings in double
		/// quotes, dates and times wrapped in '#', numbers and booleans bare. Substituting a value
		/// back into an expression therefore keeps its type marker.
		/// </summary>
		public Dictionary<string, string> _localVars = new Dictionary<string, string>();

		#endregion "members"

		#region "ctor"

		/// <summary>
		/// Stores the handler as given; RefreshList is the only method shown that tolerates a null
		/// handler.
		/// </summary>
		public MacroInterpreter(MacroHandler handler)
		{
			this._handler = handler;
		}

		#endregion "ctor"

		#region "methods"

		public void Reset()
		{
			this.IsStopped = false;
			this._ifBlock = false;
			this._elseBlock = false;
			this._elseIfBlock = false;
			this._foreachBlock = false;
			this._executeElse = false;
			this._executeMacro = true;
			this.LineNumber = 0;
			if (this._localVars != null)
			{
				this._localVars.Clear();
			}
			if (this._adHocSearchParameters != null)
			{
				this._adHocSearchParameters.Clear();
			}
			if (this._ifStatements != null)
			{
				this._ifStatements.Clear();
			}
			if (this._foreachStatements != null)
			{
				this._foreachStatements.Clear();
			}
		}

		/// <summary>
		/// Handles one macro step. Inactive steps and a stopped interpreter return at once with
		/// cancel false. While executing, the command goes through the switch. Otherwise the step
		/// is collected into an open Foreach, or an If is recorded as skipped. Afterwards ElseIf,
		/// Else and EndIf are processed again outside the switch, so they can turn execution back
		/// on even after skipped lines. cancel becomes true for Error and Cancel, or when a
		/// replayed foreach body cancels.
		/// </summary>
		public void Run(Macro macro, int lineNumber, out bool cancel)
		{
			this.LineNumber = lineNumber;
			CurrentMacro = macro;

			cancel = false;
			if (CurrentMacro.Inactive)
			{
				return;
			}

			if (IsStopped)
			{
				return;
			}

			if (this._executeMacro)
			{
				switch (macro.Command)
				{
					case Enumerations.MacroCommand.SetFieldValue: SetFieldValue(macro.Parameters); break;
					case Enumerations.MacroCommand.SetFieldEnabled: this.SetFieldActive(macro.Parameters); break;
					case Enumerations.MacroCommand.SetFieldVisible: this.SetFieldVisibility(macro.Parameters); break;
					case Enumerations.MacroCommand.SetVariable: this.SetLocalVariable(macro.Parameters); break;
					case Enumerations.MacroCommand.InsertText: this.InsertText(macro.Parameters); break;
					// Pushes a snapshot of the enclosing flags before the condition is evaluated.
					// StoreInitialIfData then keeps the enclosing execute state as
					// PreviousExecuteMacro for EndIf. Example: the outer block executes and the
					// condition is false, so _executeElse is true and _executeMacro becomes false.
					// Lines are then skipped until an ElseIf or Else.
					case Enumerations.MacroCommand.If: this._ifStatements.Add(new IfData(this._executeMacro, this._ifBlock, this._elseBlock, this._elseIfBlock, this._executeElse, this._executeMacro));
						this._ifBlock = true;
						this._executeElse = !IF(macro.Parameters);
						this.StoreInitialIfData();
						this._executeMacro = !this._executeElse;
						break;
					case Enumerations.MacroCommand.Foreach: ForEachStart(macro.Parameters); break;
					case Enumerations.MacroCommand.SetFieldReadOnly: this.SetFieldReadOnly(macro.Parameters); break;
					case Enumerations.MacroCommand.SetFieldEmpty: this.SetFieldEmpty(macro.Parameters); break;
					// IsStopped makes every later Run call return immediately until Reset; no
					// cancel is reported here, unlike the Cancel command.
					case Enumerations.MacroCommand.StopMacro: this._ifBlock = false; this.IsStopped = true; break;
					case Enumerations.MacroCommand.HighlightContextMenuButton: this.HighlightContextMenuButton(macro.Parameters); break;
					case Enumerations.MacroCommand.OpenReport: this.OpenReport(macro.Parameters); break;
					case Enumerations.MacroCommand.SetAdhocFilterSearch: this.SetAdhocFilterSearch(macro.Parameters); break;
					case Enumerations.MacroCommand.CallDLL: this.CallDll(macro.Parameters); break;
					case Enumerations.MacroCommand.OpenSelectionDialog: this.OpenSelectionDialog(macro.Parameters); break;
					case Enumerations.MacroCommand.CallContextMenu:
						// A cancelled context menu call that carries a message is shown as a
						// one-button warning through the handler's Error path.
						var callContextMenuParams = this.CallContextMenu(macro.Parameters);
						if (callContextMenuParams != null && callContextMenuParams.Cancel && !string.IsNullOrEmpty(callContextMenuParams.CancelMessage))
						{
							this._handler.Error(GetMessageFromCancelMessage(callContextMenuParams.CancelMessage));
						}
						break;
					case Enumerations.MacroCommand.SearchDataRecord: this.SearchDataRecord(macro.Parameters); break;
					case Enumerations.MacroCommand.SaveDataRecord: this.SaveDataRecord(macro.Parameters); break;
					case Enumerations.MacroCommand.LoadDataRecord: this.LoadDataRecord(macro.Parameters); break;
					case Enumerations.MacroCommand.RefreshList: this.RefreshList(); break;
					case Enumerations.MacroCommand.RefreshDataReference: this.RefreshDataReference(macro.Parameters); break;
					case Enumerations.MacroCommand.AddRecentListEntry: this.AddRecentListEntry(macro.Parameters); break;
					// Reports cancel to the caller, but IsStopped stays false, so further Run
					// calls still execute.
					case Enumerations.MacroCommand.Error: Error(macro.Parameters); cancel = true; break;
					case Enumerations.MacroCommand.Cancel: this._ifBlock = false; this.IsStopped = true; cancel = true; break;
					case Enumerations.MacroCommand.MessageField:
						// The abort flag from MessageField is not passed on to cancel; the outcome
						// reaches the macro only through the _DialogResult variable.
						bool cancel1;
						this.MessageField(macro.Parameters, out cancel1);
						break;
					case Enumerations.MacroCommand.ProtocolEvent: this.ProtocolEvent(macro.Parameters); break;
					case Enumerations.MacroCommand.ErrorToMessageList: this.ErrorToMessageList(macro.Parameters); break;
					case Enumerations.MacroCommand.InfoToMessageList: this.InfoToMessageList(macro.Parameters); break;
					case Enumerations.MacroCommand.VBACall: this.VbaCall(macro.Parameters); break;
					// These block markers are only traced here; the real Else, ElseIf and EndIf
					// handling follows the switch.
					case Enumerations.MacroCommand.Comment: TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", "'Comment'" + this.ParametersForTracelog(macro.Parameters)); break;
					case Enumerations.MacroCommand.Else: TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", "'Else'" + this.ParametersForTracelog(macro.Parameters)); break;
					case Enumerations.MacroCommand.ElseIf: TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", "'Else If'" + this.ParametersForTracelog(macro.Parameters)); break;
					case Enumerations.MacroCommand.EndIf: TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", "'End If'" + this.ParametersForTracelog(macro.Parameters)); break;
					case Enumerations.MacroCommand.EndForeach: TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", "'End For Each'" + this.ParametersForTracelog(macro.Parameters)); break;
					// Any command value without a case above ends the step with a MacroException.
					default:
						throw new MacroException("Unbekanntes Makro Kommando: " + macro.Command);
				}
			}
			else if (this._foreachBlock)
			{
				// At the loop's own EndForeach the collected body runs; an EndForeach that belongs
				// to a nested loop is collected instead, as ForEachEnd decides by level.
				if (macro.Command == Enumerations.MacroCommand.EndForeach)
				{
					ForEachEnd(macro, out cancel);
				}
				else
				{
					ForEachCollect(macro);
				}
			}
			else if (macro.Command == Enumerations.MacroCommand.If)
			{
				// An If met while lines are skipped still needs a stack entry, so its ElseIf, Else
				// and EndIf pair up with it. Saving ExecuteElse as false keeps all its branches
				// skipped, and saving previous false keeps the block skipped after its EndIf.
				this._ifStatements.Add(new IfData(this._executeMacro, true, false, false, false, this._executeMacro));
			}

			// Runs whether or not the preceding branch executed; not while collecting a loop body,
			// because those lines are replayed later.
			if (macro.Command == Enumerations.MacroCommand.ElseIf && !this._foreachBlock)
			{
				this.LoadIfData();
				// Without an open If on the stack, LoadIfData changes no flags, and _ifBlock is
				// normally false here, which leads to the exception.
				if (this._ifBlock && !this._elseIfBlock && !this._elseBlock)
				{
					// Only when no earlier branch has matched is the condition evaluated. Once a
					// branch has run, every later branch of this If is skipped.
					if (this._executeElse)
					{
						this._executeElse = !this.ELSEIF(macro.Parameters);
						this._executeMacro = !this._executeElse;
					}
					else
					{
						this._executeMacro = false;
					}

					this._elseIfBlock = false;
					// Saves the updated flags so that a further ElseIf or the Else sees whether
					// this branch matched.
					this.StoreIfData();
				}
				else
				{
					throw new ElseWithoutIfException();
				}
			}

			if (macro.Command == Enumerations.MacroCommand.Else && !this._foreachBlock)
			{
				this.LoadIfData();
				if (this._ifBlock && !this._elseBlock && !this._elseIfBlock)
				{
					// The Else branch runs exactly when no earlier If or ElseIf condition held.
					this._executeMacro = this._executeElse;
				}
				else
				{
					throw new ElseWithoutIfException();
				}
			}

			if (macro.Command == Enumerations.MacroCommand.EndIf && !this._foreachBlock)
			{
				// Restores the execution state of the enclosing block from PreviousExecuteMacro
				// before the entry is removed.
				this._executeMacro = this.LoadIfData();
				if (this._ifBlock)
				{
					if (this._ifStatements.Count > 0)
					{
						this._ifStatements.RemoveAt(this._ifStatements.Count - 1);
						this._ifBlock = false;
						this._elseIfBlock = false;
						this._elseBlock = false;
					}
					else
					{
						throw new EndIfWithoutIfException();
					}
				}
				else
				{
					throw new EndIfWithoutIfException();
				}
			}
		}

		/// <summary>
		/// Evaluates a standalone expression to a boolean. For example "0", "" and "false" in any
		/// case give false, while "-1" or any other text gives true.
		/// </summary>
		public bool Run(string expression)
		{
			return SolvedExpressionToBool(this.SolveExpression(expression));
		}

		#endregion "methods"

		#region "properties"

		/// <summary>
		/// Set by the StopMacro and Cancel commands; only Reset clears it.
		/// </summary>
		public bool IsStopped { get; private set; }

		#endregion "properties"

		#region "private methods"

		#region "call commands"

		private System.Text.StringBuilder GetNewMacroParamForTracelog()
		{
			var text = new System.Text.StringBuilder();
			text.AppendLine(", " + Environment.NewLine);
			text.AppendLine("Macro-Parameters");
			return text;
		}

		/// <summary>
		/// Builds the trace text: a header followed by one line per parameter, numbered from 1. The
		/// two overloads below differ only in the collection type they accept.
		/// </summary>
		private string ParametersForTracelog(IndexedList parameters)
		{
			var text = this.GetNewMacroParamForTracelog();

			var index = 0;
			foreach (var parameter in parameters)
			{
				index++;
				text.AppendLine($" Parameter: {index}, Value: {parameter.Value}");
			}

			return text.ToString();
		}

		private string ParametersForTracelog(NamedParameters parameters)
		{
			var text = this.GetNewMacroParamForTracelog();

			var index = 0;
			foreach (var parameter in parameters)
			{
				index++;
				text.AppendLine($" Parameter: {index}, Value: {parameter.Value}");
			}

			return text.ToString();
		}

		private string ParametersForTracelog(Core.Data.DataContainerSet<IndexedValue> parameters)
		{
			var text = this.GetNewMacroParamForTracelog();

			var index = 0;
			foreach (var parameter in parameters)
			{
				index++;
				text.AppendLine($" Parameter: {index}, Value: {parameter.Value}");
			}

			return text.ToString();
		}

		/// <summary>
		/// Parameter 0 is the VBA macro name after placeholder replacement. The optional parameter
		/// 1 is a ';'-separated argument list in which double quotes protect separators. Values the
		/// handler returns are written back to variables or fields by name; a null result leaves
		/// everything unchanged.
		/// </summary>
		private void VbaCall(Core.Data.DataContainerSet<IndexedValue> parameters)
		{
			var namedParams = new NamedParameters();

			var vbaMacroName = ReplacePlaceholders(parameters[0].Value);

			if (parameters.ElementAtOrDefault(1) != null)
			{
				var parts = SeparatedListParser.GetItems(parameters[1].Value, ';', '"');
				this.MacroCommandParamsToNamedParams(ref namedParams, parts);
			}

			TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", "'VbaCall'" + this.ParametersForTracelog(parameters));
			var outNamedParams = this._handler.VbaCall(vbaMacroName, namedParams);
			if (outNamedParams == null)
			{
				return;
			}

			this.MacroCommandParamsFromNamedParams(outNamedParams, parameters);
		}

		/// <summary>
		/// Turns each list part into a NamedParameter. "[X]" gives the name X and the value of X.
		/// An underscore name "_x" is read as [_x]. Any other part is a literal with the generated
		/// name _Parameter1, _Parameter2, and so on, numbered among literals only. Example: [_a];
		/// 5; "x" gives _a with the value of _a, _Parameter1 = 5 as Decimal and _Parameter2 = x as
		/// String.
		/// </summary>
		private void MacroCommandParamsToNamedParams(ref NamedParameters inputParams, string[] parts)
		{
			var outBlindParamId = 0;

			foreach (string part in parts)
			{
				var p = part.Trim();
				var blindOutParam = false;

				// compose name
				var name = p;

				// Bracketed parts name a field or variable, which can also receive a returned
				// value under that name.
				if (name.StartsWith("[") && name.EndsWith("]"))
				{
					name = name.Substring(1, name.Length - 2);
				}
				else if (!name.StartsWith("_"))
				{
					// there is no out parameter since no local variable is given
					blindOutParam = true;
					outBlindParamId++;
					name = "_Parameter" + outBlindParamId;
				}

				// compose value
				var valueWithOptionalDataRefValue = p;
				// Non-literal parts are put in brackets so that ReplacePlaceholders reads their
				// current value; literal parts pass through, where text outside brackets is copied
				// unchanged.
				if (!valueWithOptionalDataRefValue.StartsWith("[") ||
					!valueWithOptionalDataRefValue.EndsWith("]"))
				{
					if (!blindOutParam)
					{
						// it is necessary to surround the name with the placeholders in order to get the source value
						valueWithOptionalDataRefValue = "[" + valueWithOptionalDataRefValue + "]";
					}
				}

				var dataType = Enumerations.DataTypeSimple.Undefined;
				var value = this.ReplacePlaceholders(valueWithOptionalDataRefValue, out dataType);
				// Literals and values whose type could not be found are typed from their text,
				// e.g. a leading quote means String and other plain text means Decimal.
				if (blindOutParam || dataType == Enumerations.DataTypeSimple.Undefined)
				{
					dataType = DataTypeFromExpression(value);
				}

				// Type markers are stripped, so the handler receives bare text, e.g. "x" in quotes
				// becomes x.
				var valueText = OperandStringToText(value, dataType);
				var nbp = new NamedParameter(name, valueText, dataType);
				inputParams.Add(nbp);
			}
		}

		/// <summary>
		/// Routes each returned parameter by its name. An underscore name becomes a local variable,
		/// wrapped per its type. Any other name is written to a dialog field with forced
		/// destination. A failure on one field is logged as a warning and the remaining parameters
		/// are still applied.
		/// </summary>
		private void MacroCommandParamsFromNamedParams(NamedParameters parms, Core.Data.DataContainerSet<IndexedValue> parameters)
		{
			foreach (NamedParameter nbp in parms)
			{
				if (nbp.DataType == Enumerations.DataTypeSimple.Undefined)
				{
					TraceLog.Logger.LogWarning("Kein Datentyp angegeben für Parameter '{0}'", nbp.Name);
				}

				if (nbp.Name.StartsWith("_"))
				{
					// it is the name of a temporary variable and not the fullname of a reference data record field or control name
					this.SetLocalVariable(nbp.Name, nbp.Value, nbp.DataType, parameters);
				}
				else
				{
					// it is the name of a dialog field
					try
					{
						this._handler.SetFieldValueDestination(nbp.Value, nbp.Name, nbp.DataType, true);
					}
					catch (Exception ex)
					{
						TraceLog.Logger.LogWarning("Der Feld für Parameter '{0}' konnte nicht gesetzt werden: {1}", nbp.Name, ex.Message);
					}
				}
			}
		}

		/// <summary>
		/// No-op when no handler was supplied.
		/// </summary>
		private void RefreshList()
		{
			if (this._handler == null)
			{
				return;
			}

			this._handler.RefreshList();
		}

		/// <summary>
		/// Parameter 0 names the data reference, with one enclosing pair of brackets removed.
		/// </summary>
		private void RefreshDataReference(IndexedList parameters)
		{
			var dataRef = RemoveBrackets(parameters[0].Value);

			TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.RefreshDataReference + "'" + this.ParametersForTracelog(parameters));
			this._handler.RefreshDataReference(dataRef);
		}

		/// <summary>
		/// Parameter 1 is split on ';' with a plain Split, without the quote handling used
		/// elsewhere. Items 0 to 3 are solved and become description, definition, expression and
		/// partner in that order. Further items are solved but ignored, and missing ones stay null.
		/// </summary>
		private void AddRecentListEntry(IndexedList parameters)
		{
			var macroName = RemoveBrackets(parameters[0].Value);

			string listDescription = null;
			string listDefinition = null;
			string expression = null;
			string partner = null;

			string[] itemArray = parameters[1].Value.Split(';');
			for (int valueArrayIdx = 0; valueArrayIdx < itemArray.Length; valueArrayIdx++)
			{
				var solvedExpression = this.SolveExpression(itemArray[valueArrayIdx].Trim());

				switch (valueArrayIdx)
				{
					case 0:
						listDescription = solvedExpression;
						break;

					case 1:
						listDefinition = solvedExpression;
						break;

					case 2:
						expression = solvedExpression;
						break;

					case 3:
						partner = solvedExpression;
						break;
				}
			}

			TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.AddRecentListEntry + "'" + this.ParametersForTracelog(parameters));
			this._handler.AddRecentListEntry(macroName, listDescription, listDefinition, expression, partner);
		}

		/// <summary>
		/// Parameter 0 is the DLL key, parameter 1 the macro name and the optional parameter 2 the
		/// argument list. With a non-null result, _Canceled and the double-quoted _CanceledMessage
		/// are always set. Returned out parameters are applied only when the call was not
		/// cancelled. A null result returns null and leaves variables untouched.
		/// </summary>
		private CallMacroDllParameters CallDll(Core.Data.DataContainerSet<IndexedValue> parameters)
		{
			var namedParams = new NamedParameters();

			var key = parameters[0].Value;
			var macro = parameters[1].Value;

			if (parameters.ElementAtOrDefault(2) != null)
			{
				var parts = SeparatedListParser.GetItems(parameters[2].Value, ';', '"');
				this.MacroCommandParamsToNamedParams(ref namedParams, parts);
			}

			TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", $"'CallDll {macro}, Übergabe'" + this.ParametersForTracelog(namedParams));

			var result = this._handler.CallMacroDll(key, macro, namedParams);
			if (result == null)
			{
				return null;
			}

			this.AddOrSetLocalVars("_Canceled", result.Cancel.ToString());
			this.AddOrSetLocalVars("_CanceledMessage", result.CancelMessage.FormatDoubleQuoted());

			if (!result.Cancel)
			{
				if (result.OutParameters != null)
				{
					this.MacroCommandParamsFromNamedParams(result.OutParameters, parameters);

					TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", $"'CallDll {macro}, Rückgabe'" + this.ParametersForTracelog(result.OutParameters));
				}
			}

			return result;
		}

		/// <summary>
		/// The optional parameter 1 lists name/expression pairs for the dialog, and the optional
		/// parameter 2 forces a search only when it solves to "True" in any case. Returned values
		/// become local variables named with an added underscore, e.g. an out parameter Id sets
		/// _Id, and only when the dialog was not cancelled.
		/// </summary>
		private SelectionDialogParameters OpenSelectionDialog(Core.Data.DataContainerSet<IndexedValue> parameters)
		{
			var inParameters = new NamedParameters();
			var selectionInstanceName = parameters[0].Value;
			var forceSearch = false;

			if (parameters.Count >= 2)
			{
				inParameters = this.ParseNameExpressionString(parameters[1].Value);
			}

			if (parameters.Count >= 3)
			{
				var exp = this.SolveExpression(parameters[2].Value);
				forceSearch = exp.Equals(bool.TrueString, StringComparison.OrdinalIgnoreCase);
			}

			TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.OpenSelectionDialog + "'" + this.ParametersForTracelog(parameters));
			var result = this._handler.OpenSelectionDialog(selectionInstanceName, inParameters, forceSearch);

			if (result != null)
			{
				this.AddOrSetLocalVars("_Canceled", result.Cancel.ToString());

				if (!result.Cancel)
				{
					if (result.OutParameters != null)
					{
						foreach (var nbp in result.OutParameters)
						{
							this.SetLocalVariable("_" + nbp.Name, nbp.Value, nbp.DataType, parameters);
						}
					}
				}
			}

			return result;
		}

		/// <summary>
		/// Like OpenSelectionDialog, but without writing back any variables; forceFilter holds only
		/// when parameter 2 solves to "TRUE" after upper-casing. Run ignores the returned object.
		/// </summary>
		private OpenReportParameters OpenReport(Core.Data.DataContainerSet<IndexedValue> parameters)
		{
			var nbps = new NamedParameters();
			var reportName = parameters[0].Value;
			var forceFilter = false;

			if (parameters.Count > 1)
			{
				nbps = this.ParseNameExpressionString(parameters[1].Value);
			}

			if (parameters.Count > 2 && parameters[2].Value != null)
			{
				var exp = this.SolveExpression(parameters[2].Value).ToUpper();
				forceFilter = exp == bool.TrueString.ToUpper();
			}

			TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.OpenReport + "'" + this.ParametersForTracelog(parameters));
			var result = this._handler.OpenReport(reportName, nbps, forceFilter);

			return result;
		}

		/// <summary>
		/// Each value in the parsed list is solved with its type recorded; the list flag is
		/// ignored. A null parse gives an empty collection.
		/// </summary>
		private NamedParameters ParseNameExpressionString(string stringExp)
		{
			var namedBaseParams = new NamedParameters();
			var dic = SeparatedListParser.ParseNameMacroExpressionList(stringExp);
			if (dic != null)
			{
				var tempExp = string.Empty;
				var dType = Enumerations.DataTypeSimple.Undefined;
				var isList = false;
				foreach (var pair in dic)
				{
					tempExp = this.SolveExpression(pair.Value, out dType, out isList);
					namedBaseParams.Add(new NamedParameter(pair.Key, tempExp, dType));
				}
			}

			return namedBaseParams;
		}

		private CallContextMenuParameters CallContextMenu(Core.Data.DataContainerSet<IndexedValue> parameters)
		{
			// The default result is cancelled with a parameter-count message, so missing
			// parameters make Run show that warning.
			var result = new CallContextMenuParameters
			{
				Cancel = true,
				CancelMessage = "Ungültige Parameteranzahl",
			};

			if (parameters == null)
			{
				return result;
			}

			if (parameters.Count == 0)
			{
				return result;
			}

			var isDataMenu = false;
			// Whitespace and double quotes around the name are removed. A "$Data." prefix, matched
			// in any case, is cut off and marks a data menu, e.g. "$Data.Edit" gives Edit with
			// isDataMenu true.
			var name = parameters[0].Value.Trim().Trim('\"');
			if (name.StartsWith("$Data" + ".", StringComparison.OrdinalIgnoreCase))
			{
				name = name.Substring("$Data".Length + 1);
				isDataMenu = true;
			}

			var parans = new NamedParameters();
			if (parameters.ElementAtOrDefault(1) != null)
			{
				var parts = SeparatedListParser.GetItems(parameters[1].Value, ';', '"');
				this.MacroCommandParamsToNamedParams(ref parans, parts);
			}

			TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.CallContextMenu + ": " + parameters[0].Value.Trim().Trim('\"') + "'" + this.ParametersForTracelog(parameters));
			result = this._handler.CallContextMenu(name, isDataMenu, parans);
			if (result == null)
			{
				return null;
			}

			// An exception reported by the handler is rethrown as a MacroException carrying the
			// cancel message, ending the current step.
			if (result.ReturnException != null)
			{
				throw new MacroException(result.CancelMessage, result.ReturnException);
			}

			this.AddOrSetLocalVars("_Canceled", result.Cancel.ToString());

			return result;
		}

		/// <summary>
		/// Parameter 0 is the menu name. Parameter 1 lists up to three variable references, and
		/// their current values without type markers are sent as key values. Only three slots
		/// exist, so a fourth key makes localVars[3] throw IndexOutOfRangeException. Unknown
		/// variables send a null key value. Unless the search is cancelled, the returned keys are
		/// written back into those same variables.
		/// </summary>
		private SearchDataRecordParameters SearchDataRecord(Core.Data.DataContainerSet<IndexedValue> parameters)
		{
			var result = new SearchDataRecordParameters
			{
				Cancel = false,
			};

			if (parameters == null)
			{
				return result;
			}

			if (parameters.Count == 0)
			{
				return result;
			}

			var menuName = string.Empty;
			if (parameters.Count > 0)
			{
				if (string.IsNullOrEmpty(parameters[0].Value))
				{
					// Empty or null text is normalised so that the following Trim calls have a
					// string to work on.
					parameters[0].Value = string.Empty;
				}

				menuName = parameters[0].Value.Trim().Trim('\"');
			}

			var localVars = new string[3];
			var keyValues = new string[3];

			if (parameters.Count > 1)
			{
				if (string.IsNullOrEmpty(parameters[1].Value))
				{
					parameters[1].Value = string.Empty;
				}

				var keys = SeparatedListParser.GetItems(parameters[1].Value, ';', '"');
				if (keys.Length > 0)
				{
					for (var i = 0; i < keys.Length; i++)
					{
						localVars[i] = RemoveBrackets(keys[i].Trim());
						// Example: _id holding A1 in double quotes is typed String from its
						// leading quote, so A1 is sent without quotes.
						if (this._localVars.ContainsKey(localVars[i]))
						{
							keyValues[i] = OperandStringToText(this._localVars[localVars[i]]);
						}
					}
				}
			}

			TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.SearchDataRecord + "'" + this.ParametersForTracelog(parameters));
			result = this._handler.CallSearchDataRecord(menuName, localVars[0], localVars[1], localVars[2], keyValues[0], keyValues[1], keyValues[2]);
			this.AddOrSetLocalVars("_Canceled", result.Cancel.ToString());

			if (result.Cancel)
			{
				return result;
			}

			// Only the three key slots are written back; each key's value is formatted per the
			// data type the record reports.
			for (var i = 0; i < localVars.Length; i++)
			{
				if (!string.IsNullOrEmpty(localVars[i]))
				{
					string value;
					switch (i)
					{
						case 0:
							value = FormatReturnValue(result.Key1Value, result.Key1DataType);
							break;

						case 1:
							value = FormatReturnValue(result.Key2Value, result.Key2DataType);
							break;

						case 2:
							value = FormatReturnValue(result.Key3Value, result.Key3DataType);
							break;

						default:
							continue;
					}

					this.AddOrSetLocalVars(localVars[i], value);
				}
				else
				{
					// An unused slot has a null or empty name, so AddOrSetLocalVars returns
					// without storing anything.
					this.AddOrSetLocalVars(localVars[i], string.Empty);
				}
			}

			return result;
		}

		/// <summary>
		/// Turns a returned record value into operand text: String is double-quoted, Date, DateTime
		/// and Time are wrapped, e.g. X becomes #X#, and other types pass unchanged.
		/// </summary>
		private static string FormatReturnValue(string result, Enumerations.DataTypeDataRecord dataType)
		{
			var r = result;
			switch (dataType)
			{
				case Enumerations.DataTypeDataRecord.String:
					r = r.FormatDoubleQuoted();
					break;

				case Enumerations.DataTypeDataRecord.Date:
				case Enumerations.DataTypeDataRecord.DateTime:
				case Enumerations.DataTypeDataRecord.Time:
					r = '#' + r + '#';
					break;
			}

			return r;
		}

		/// <summary>
		/// Parameters are parsed as raw text, not solved: parameter 0 as a bool, where failure
		/// means false, and parameter 1 as a short, where failure means 0.
		/// </summary>
		private SaveDataRecordParameters SaveDataRecord(Core.Data.DataContainerSet<IndexedValue> parameters)
		{
			var result = new SaveDataRecordParameters
			{
				Cancel = false,
			};

			if (parameters == null)
			{
				return result;
			}

			var saveAsNew = false;
			short noDisplay = 0;

			if (parameters.Count > 0)
			{
				if (!bool.TryParse(parameters[0].Value, out saveAsNew))
				{
					saveAsNew = false;
				}

				if (parameters.Count > 1)
				{
					if (!short.TryParse(parameters[1].Value, out noDisplay))
					{
						noDisplay = 0;
					}
				}
			}

			TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.SaveDataRecord + "'" + this.ParametersForTracelog(parameters));
			result = this._handler.CallSaveDataRecord(saveAsNew, noDisplay);
			this.AddOrSetLocalVars("_Canceled", result.Cancel.ToString());

			return result;
		}

		/// <summary>
		/// Each of up to three parameters must name an existing local variable. Absent names,
		/// including an empty parameter, make the dictionary indexer throw KeyNotFoundException.
		/// The values are passed without type markers as partner, detail1 and detail2.
		/// </summary>
		private LoadDataRecordParameters LoadDataRecord(Core.Data.DataContainerSet<IndexedValue> parameters)
		{
			var result = new LoadDataRecordParameters
			{
				Cancel = false,
			};

			if (parameters == null)
			{
				return result;
			}

			var partner = string.Empty;

			if (parameters.Count > 0)
			{
				if (string.IsNullOrEmpty(parameters[0].Value))
				{
					parameters[0].Value = string.Empty;
				}

				partner = OperandStringToText(this._localVars[RemoveBrackets(parameters[0].Value.Trim())]);
			}

			var detail1 = string.Empty;
			if (parameters.Count > 1)
			{
				if (string.IsNullOrEmpty(parameters[1].Value))
				{
					parameters[1].Value = string.Empty;
				}

				detail1 = OperandStringToText(this._localVars[RemoveBrackets(parameters[1].Value.Trim())]);
			}

			var detail2 = string.Empty;
			if (parameters.Count > 2)
			{
				if (string.IsNullOrEmpty(parameters[2].Value))
				{
					parameters[2].Value = string.Empty;
				}

				detail2 = OperandStringToText(this._localVars[RemoveBrackets(parameters[2].Value.Trim())]);
			}

			TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.LoadDataRecord + "'" + this.ParametersForTracelog(parameters));
			result = this._handler.CallLoadDataRecord(partner, detail1, detail2);
			this.AddOrSetLocalVars("_Canceled", result.Cancel.ToString());

			return result;
		}

		#endregion "call commands"

		#region "protocol and messages"

		/// <summary>
		/// Writes the message text to the trace log at a level chosen by message type: error,
		/// warning, information, or verbose for any other type. Every exception, including a failed
		/// lookup, is swallowed, so a protocol step cannot stop the macro.
		/// </summary>
		private void ProtocolEvent(IndexedList parameters)
		{
			try
			{
				TraceLog.Logger.LogVerbose("{0} {1} {2} ", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.ProtocolEvent + "'" + this.ParametersForTracelog(parameters));

				var message = GetMessageFromMetadata(parameters);

				if (message == null)
				{
					// no protocol entry is generated
					return;
				}

				switch (message.Type)
				{
					case Enumerations.MessageType.Error:
						TraceLog.Logger.Error(message.MessageText);
						break;

					case Enumerations.MessageType.Warning1Button:
					case Enumerations.MessageType.Warning2Buttons:
					case Enumerations.MessageType.Warning3Buttons:
						TraceLog.Logger.Warning(message.MessageText);
						break;

					case Enumerations.MessageType.Information:
					case Enumerations.MessageType.Confirmation2Buttons:
					case Enumerations.MessageType.Confirmation3Buttons:
						TraceLog.Logger.Information(message.MessageText);
						break;

					default:
						TraceLog.Logger.Verbose(message.MessageText);
						break;
				}
			}
			catch
			{
			}
		}

		/// <summary>
		/// Shows the message and stores the resulting MessageBoxState as an invariant integer in
		/// _DialogResult. If the message is not found, an error is logged and _DialogResult holds
		/// the integer value of Waiting. cancel is true only for Aborted.
		/// </summary>
		private void MessageField(IndexedList parameters, out bool cancel)
		{
			TraceLog.Logger.LogVerbose("{0} {1} {2} {3}", "Call", "Macro-Step", "'Message'", parameters[0].Value);

			cancel = false;

			var result = MessageBoxState.Waiting;

			var message = GetMessageFromMetadata(parameters);
			if (message != null)
			{
				result = this._handler.MessageField(message);
				if (result == MessageBoxState.Aborted)
				{
					cancel = true;
				}
			}
			else
			{
				ILoggerExtension.LogError(TraceLog.Logger, "Macro Message: Meldung nicht gefunden {0}", parameters[0].Value);
			}

			this.AddOrSetLocalVars("_DialogResult", ((int)result).ToString(CultureInfo.InvariantCulture));

			TraceLog.Logger.LogVerbose("{0} {1} {2} {3} _DialogResult: {4}", "Result", "Macro-Step", "MessageField", parameters[0].Value, result + this.ParametersForTracelog(parameters));
		}

		/// <summary>
		/// Parameter 0 is the message full name. The optional parameter 1 supplies placeholder
		/// values formatted into that name. Parameter 2 is solved only if it contains a double
		/// quote and is otherwise passed literally. Parameter 3 is an element name.
		/// </summary>
		private void ErrorToMessageList(IndexedList parameters)
		{
			TraceLog.Logger.LogVerbose("{0} {1} {2} {3}", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.ErrorToMessageList + "'", parameters[0].Value + this.ParametersForTracelog(parameters));

			var messageFullName = parameters[0].Value.Trim();
			if (parameters.Count > 1)
			{
				messageFullName = this.FormatListOfPlaceholderValues(messageFullName, parameters[1].Value);
			}

			var description = "";
			if (parameters.Count > 2 && !string.IsNullOrEmpty(parameters[2].Value))
			{
				description = parameters[2].Value.Trim();
				if (description.Contains("\""))
				{
					description = this.SolveExpression(description);
				}
			}

			var elementName = "";
			if (parameters.Count > 3 && !string.IsNullOrEmpty(parameters[3].Value))
			{
				elementName = parameters[3].Value.Trim();
			}

			this._handler.ErrorToMessageList(messageFullName, description, elementName);
		}

		/// <summary>
		/// Same parameter handling as ErrorToMessageList, sent to the handler as information.
		/// </summary>
		private void InfoToMessageList(IndexedList parameters)
		{
			TraceLog.Logger.LogVerbose("{0} {1} {2} {3}", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.InfoToMessageList + "'", parameters[0].Value + this.ParametersForTracelog(parameters));

			var messageFullName = parameters[0].Value.Trim();
			if (parameters.Count > 1)
			{
				messageFullName = this.FormatListOfPlaceholderValues(messageFullName, parameters[1].Value);
			}

			var description = "";
			if (parameters.Count > 2 && !string.IsNullOrEmpty(parameters[2].Value))
			{
				description = parameters[2].Value.Trim();
				if (description.Contains("\""))
				{
					description = this.SolveExpression(description);
				}
			}

			var elementName = "";
			if (parameters.Count > 3 && !string.IsNullOrEmpty(parameters[3].Value))
			{
				elementName = parameters[3].Value.Trim();
			}

			this._handler.InfoToMessageList(messageFullName, description, elementName);
		}

		/// <summary>
		/// No-op without parameters; an unknown message is logged instead of shown.
		/// </summary>
		private void Error(IndexedList parameters)
		{
			if (parameters == null)
			{
				return;
			}

			if (parameters.Count == 0)
			{
				return;
			}

			TraceLog.Logger.LogVerbose("{0} {1} {2} {3}", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.Error + "'", parameters[0].Value + this.ParametersForTracelog(parameters));

			var message = GetMessageFromMetadata(parameters);
			if (message != null)
			{
				this._handler.Error(message);
			}
			else
			{
				ILoggerExtension.LogError(TraceLog.Logger, "Macro Error: Meldung nicht gefunden {0}", parameters[0].Value);
			}
		}

		/// <summary>
		/// Parameter 0 may be quoted and is split into partner, package and name for the lookup,
		/// using "???" as the text placeholder. Without a second parameter or without message text,
		/// the lookup result is returned as is.
		/// </summary>
		private Message GetMessageFromMetadata(IndexedList parameters)
		{
			// the name may be quoted, but must not be
			string noQuotesName = parameters[0].Value.Trim().FormatUnQuoted().Trim();
			string partner;
			string package;
			string name;
			Formatting.ParseMetadataFullnameUI(noQuotesName, out partner, out package, out name);

			var message = new Message
			{
				PartnerId = partner,
				PackageId = package,
				Name = name,
				MessageText = "???",
			};

			var result = this._handler.GetMessageFromMetadata(message);
			if (result == null || string.IsNullOrEmpty(result.MessageText) || parameters.Count < 2)
			{
				return result;
			}

			// The placeholder text is filled in on a new Message built from result.Clone() and
			// given a fresh Guid name, not on the looked-up object itself.
			var result2 = new Message();
			result2.CreateFrom(result.Clone());
			result2.Name = Guid.NewGuid().ToString();

			result2.MessageText = this.FormatListOfPlaceholderValues(result2.MessageText, parameters[1].Value);

			return result2;
		}

		/// <summary>
		/// The value list is split on ';' with empty entries dropped, and each entry is solved. An
		/// entry that resolves to a list, such as a multi-value field, adds one argument per
		/// element. string.Format runs only when the text contains {0} and at least one value
		/// exists; a text using {1} with only one value makes string.Format throw FormatException.
		/// </summary>
		private string FormatListOfPlaceholderValues(string messageText, string placeholderValues)
		{
			var formattedMessageText = messageText;

			var parameterItemArray = placeholderValues.Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
			var placeholderValuesProcessed = new List<object>();

			foreach (var parameterItem in parameterItemArray)
			{
				Enumerations.DataTypeSimple dataType;
				bool isList;
				var parameterItemInvariant = this.SolveExpression(parameterItem, out dataType, out isList);
				if (isList)
				{
					char listDelimiter = Conversion.GetDelimiter(dataType);
					var list = SeparatedListParser.GetItems(parameterItemInvariant, ';', listDelimiter);
					placeholderValuesProcessed.AddRange(list.Select(listItemInvariant => Conversion.Convert(listItemInvariant, dataType, false))
						.Select(parameterValueObj => Formatting.Format(parameterValueObj, dataType, !this._handler.IsRunningOnServer)));
				}
				else
				{
					var parameterValueObj = Conversion.Convert(parameterItemInvariant, dataType, false);
					var parameterValueText = Formatting.Format(parameterValueObj, dataType, true);
					placeholderValuesProcessed.Add(parameterValueText);
				}
			}

			if (formattedMessageText.Contains("{0}") && placeholderValuesProcessed.Count > 0)
			{
				formattedMessageText = string.Format(formattedMessageText, placeholderValuesProcessed.ToArray());
			}

			return formattedMessageText;
		}

		/// <summary>
		/// Wraps raw cancel text in a one-button warning that offers a cancel button.
		/// </summary>
		private static Message GetMessageFromCancelMessage(string text)
		{
			var message = new Message
			{
				Type = Enumerations.MessageType.Warning1Button,
				MessageText = text,
				HasCancelButton = true,
			};

			return message;
		}

		#endregion "protocol and messages"

		#region "if - else statements"

		/// <summary>
		/// An ElseIf condition is evaluated exactly like an If condition.
		/// </summary>
		private bool ELSEIF(IndexedList parameters)
		{
			return this.IF(parameters);
		}

		/// <summary>
		/// The condition is solved, then its text is read. "0" and "False" give false, "-1" and
		/// "True" give true, with exact case. Remaining comparison text is split at the last
		/// "&lt;&gt;" or "=" and the trimmed sides are compared as strings. For example, "a=b=c"
		/// compares "a=b" with "c". Any other text gives false.
		/// </summary>
		private bool IF(IndexedList parameters)
		{
			var value = parameters[0].Value;
			var solvedExpression = SolveExpression(value);

			TraceLog.Logger.LogVerbose("{0} {1} {2} {3}", "Call", "Macro-Step", "IF", solvedExpression + this.ParametersForTracelog(parameters));

			if (solvedExpression == "0" || solvedExpression == bool.FalseString)
			{
				return false;
			}

			if (solvedExpression == "-1" || solvedExpression == bool.TrueString)
			{
				return true;
			}

			// "<>" is tested before "=" because its text would otherwise be split at the wrong
			// operator.
			if (solvedExpression.Contains("<>"))
			{
				string cmpExpr1 = solvedExpression.Substring(0, solvedExpression.LastIndexOf("<>", StringComparison.Ordinal));
				string cmpExpr2 = solvedExpression.Substring(solvedExpression.LastIndexOf("<>", StringComparison.Ordinal)
					+ 2, solvedExpression.Length - solvedExpression.LastIndexOf("<>", StringComparison.Ordinal) - 2);
				cmpExpr1 = cmpExpr1.Trim();
				cmpExpr2 = cmpExpr2.Trim();

				return cmpExpr1 != cmpExpr2;
			}

			// ">=" and "<=" left in solved text cannot be compared as strings, so they are logged
			// and thrown.
			if (solvedExpression.Contains(">="))
			{
				var ex = new ArgumentException("MacroInterpreter: '>=' in if statement is only allowed for numbers.");
				ILoggerExtension.LogError(TraceLog.Logger, "{0} {1} {2} Expression: {3} Exception: {4}", "Result", "Macro-Step", "IF", solvedExpression, ex.Message);
				throw ex;
			}

			if (solvedExpression.Contains("<="))
			{
				var ex = new ArgumentException("MacroInterpreter: '<=' in if statement is only allowed for numbers.");
				ILoggerExtension.LogError(TraceLog.Logger, "{0} {1} {2} Expression: {3} Exception: {4}", "Result", "Macro-Step", "IF", solvedExpression, ex.Message);
				throw ex;
			}

			if (solvedExpression.Contains("="))
			{
				string cmpExpr1 = solvedExpression.Substring(0, solvedExpression.LastIndexOf("=", StringComparison.Ordinal));
				string cmpExpr2 = solvedExpression.Substring(solvedExpression.LastIndexOf("=", StringComparison.Ordinal) + 1, solvedExpression.Length - solvedExpression.LastIndexOf("=", StringComparison.Ordinal) - 1);
				cmpExpr1 = cmpExpr1.Trim();
				cmpExpr2 = cmpExpr2.Trim();

				return cmpExpr1 == cmpExpr2;
			}

			return false;
		}

		/// <summary>
		/// Beginn einer ForEach-Schleife
		/// </summary>
		/// <param name="parameters">Loop-Parameter</param>
		private void ForEachStart(IndexedList parameters)
		{
			// Needs a variable name and a source expression, both non-empty. Every leading '[' and
			// trailing ']' is trimmed from the name. The source is solved and split into items on
			// ';', with double quotes protecting separators. Execution then stops and later lines
			// are collected until the matching EndForeach.
			if (parameters.Count < 2)
			{
				throw new MacroParameterCountException(Resources.ErrorForeachParameterCount);
			}

			if (string.IsNullOrEmpty(parameters[0].Value) || string.IsNullOrEmpty(parameters[1].Value))
			{
				throw new MacroParameterCountException(Resources.ErrorForeachParameterCount);
			}

			this._executeMacro = false;
			this._foreachBlock = true;
			var localVarName = parameters[0].Value.TrimStart('[').TrimEnd(']');

			var solvedExpressionData = parameters[1].Value;

			Enumerations.DataTypeSimple dataType;
			bool isList;
			var solvedExpression = this.SolveExpression(solvedExpressionData, out dataType, out isList);
			var items = SeparatedListParser.GetItems(solvedExpression, ';', '"');

			var foreachData = new ForeachData(localVarName, items, dataType, isList);

			this._foreachStatements.Add(foreachData);

			TraceLog.Logger.LogVerbose("{0} {1} {2} {3}", "Call", "Macro-Step", "'FOREACH'", solvedExpression + this.ParametersForTracelog(parameters));
		}

		/// <summary>
		/// Macrozeilen einer ForEach-Schleife zwischenspeichern für eine spätere Abarbeitung
		/// </summary>
		/// <param name="macro">Makro</param>
		private void ForEachCollect(Macro macro)
		{
			// A nested Foreach raises the level, so its own EndForeach does not close this loop.
			// Each line is stored with its line number for the replay.
			if (this._foreachStatements.Count <= 0)
			{
				return;
			}

			var foreachData = this._foreachStatements[this._foreachStatements.Count - 1];

			if (macro.Command == Enumerations.MacroCommand.Foreach)
			{
				foreachData.Level += 1;
			}

			foreachData.MacroLines.Add(new Tuple<int, Macro>(this.LineNumber, macro));
		}

		/// <summary>
		/// Ende einer ForEach-Schleife
		/// </summary>
		/// <param name="macro">Makro</param>
		/// <param name="cancel">Setzt cancel.</param>
		private void ForEachEnd(Macro macro, out bool cancel)
		{
			// Lowers the level of the innermost loop. At zero the loop leaves collect mode and,
			// for each item, assigns the loop variable and replays every collected line through
			// Run. ForEachStart runs only inside the executing switch, so setting _executeMacro to
			// true restores the enclosing state. Above zero, the EndForeach belongs to a nested
			// loop and is collected.
			cancel = false;

			if (this._foreachStatements.Count <= 0)
			{
				return;
			}

			var foreachData = this._foreachStatements[this._foreachStatements.Count - 1];

			--foreachData.Level;

			if (foreachData.Level == 0)
			{
				foreachData.IsExecuting = true;
				this._foreachBlock = false;
				_executeMacro = true;

				foreach (var item in foreachData.Items)
				{
					// Items from a list are stored as parsed. A single value is turned into
					// operand text for the loop's data type, e.g. a String item is wrapped by
					// FormatDoubleQuoted.
					foreachData.CurrentItem = foreachData.IsList ? item : OperandStringFromText(item, foreachData.DataType);
					AddOrSetLocalVars(foreachData.LocalVarName, foreachData.CurrentItem);

					foreach (var macroLine in foreachData.MacroLines)
					{
						foreachData.CurrentMacro = macroLine.Item2;
						// Replay calls Run recursively, so nested Foreach, If and other commands
						// in the body execute normally; a cancel ends the whole loop at once.
						this.Run(macroLine.Item2, macroLine.Item1, out cancel);
						if (cancel)
						{
							return;
						}
					}
				}

				this._foreachStatements.Remove(foreachData);
			}
			else
			{
				ForEachCollect(macro);
			}
		}

		#endregion "if - else statements"

		#region "set attribute"

		/// <summary>
		/// Parameter 0 is the target field and parameter 1 the value, which defaults to an empty
		/// String. Parameter 2 forces the destination value and defaults to true when absent. List
		/// values are sent with the String type.
		/// </summary>
		private void SetFieldValue(IndexedList parameters)
		{
			var fieldExpression = RemoveBrackets(parameters[0].Value);

			if (string.IsNullOrEmpty(fieldExpression))
			{
				return;
			}

			// Each "([_" segment is replaced by its solved value, e.g. Rec([_s]) becomes Rec(v),
			// where v is the result of SolveExpression for [_s]; the loop ends when no such
			// segment remains.
			while (fieldExpression.Contains("([_"))
			{
				// solve lokale Variables in a FieldName, e.g
				// [Datenrecord(["_Sectionname"])]
				int start = fieldExpression.IndexOf("([_", StringComparison.Ordinal);
				int end = fieldExpression.IndexOf("])", StringComparison.Ordinal);
				string oldStr = fieldExpression.Substring(start + 1, end - start);
				string simple = this.SolveExpression(oldStr);
				fieldExpression = fieldExpression.Replace(oldStr, simple);
			}

			Enumerations.DataTypeSimple dataType = Enumerations.DataTypeSimple.String;
			var isList = false;
			var expr = parameters.Count < 2 ? "" : this.SolveExpression(parameters[1].Value, out dataType, out isList);
			var forceDestinationValue = parameters.Count < 3 || SolvedExpressionToBool(this.SolveExpression(parameters[2].Value));

			if (isList)
			{
				dataType = Enumerations.DataTypeSimple.String;
			}

			TraceLog.Logger.LogVerbose("{0} {1} {2} Field: {3} Value: {4}", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.SetFieldValue + "'", fieldExpression, expr + this.ParametersForTracelog(parameters));
			this._handler.SetFieldValueDestination(expr, fieldExpression, dataType, forceDestinationValue);
		}

		/// <summary>
		/// Parameter 1 is solved and mapped to a state by SolvedExpressionToBool;
		/// SetFieldVisibility and SetFieldReadOnly below follow the same pattern.
		/// </summary>
		private void SetFieldActive(IndexedList parameters)
		{
			var fieldExpression = RemoveBrackets(parameters[0].Value);
			var active = this.SolveExpression(parameters[1].Value);
			var state = SolvedExpressionToBool(active);

			TraceLog.Logger.LogVerbose("{0} {1} {2} Field: {3} Active: {4}", "Call", "Macro-Step", "'SetFieldActive'", fieldExpression, active + this.ParametersForTracelog(parameters));
			this._handler.SetFieldActiveState(state, fieldExpression);
		}

		private void SetFieldVisibility(IndexedList parameters)
		{
			var fieldExpression = RemoveBrackets(parameters[0].Value);
			var active = this.SolveExpression(parameters[1].Value);
			var state = SolvedExpressionToBool(active);

			TraceLog.Logger.LogVerbose("{0} {1} {2} Field: {3} Visibility: {4}", "Call", "Macro-Step", "'SetFieldVisibility'", fieldExpression, active + this.ParametersForTracelog(parameters));
			this._handler.SetFieldVisibilityState(state, fieldExpression);
		}

		/// <summary>
		/// Does nothing without a target field; a missing text parameter inserts an empty string.
		/// </summary>
		private void InsertText(IndexedList parameters)
		{
			var fieldExpression = RemoveBrackets(parameters[0].Value);
			if (string.IsNullOrEmpty(fieldExpression))
			{
				return;
			}

			var text = parameters.Count < 2 ? "" : this.SolveExpression(parameters[1].Value);
			TraceLog.Logger.LogVerbose("{0} {1} {2} Field: {3} Text: {4}", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.InsertText + "'", fieldExpression, text + this.ParametersForTracelog(parameters));
			this._handler.InsertText(fieldExpression, text);
		}

		/// <summary>
		/// Parameter 0 is the variable name and parameter 1 its expression; an expression that
		/// solves to a list sets no variable.
		/// </summary>
		private void SetLocalVariable(IndexedList parameters)
		{
			var expression = parameters[1].Value;

			Enumerations.DataTypeSimple dataType;
			var isList = false;
			var solvedExpression = this.SolveExpression(expression, out dataType, out isList);
			if (isList)
			{
				return;
			}

			this.SetLocalVariable(parameters[0].Value, solvedExpression, dataType, parameters);
		}

		/// <summary>
		/// Adds the type marker for the solved value and stores it under the name without brackets.
		/// Example: [_n] with Decimal 5 stores 5, and a String value is double-quoted. A name
		/// without a leading underscore throws in AddOrSetLocalVars.
		/// </summary>
		private void SetLocalVariable(string parameterName, string solvedExpression, Enumerations.DataTypeSimple dataType, Core.Data.DataContainerSet<IndexedValue> parameters)
		{
			switch (dataType)
			{
				case Enumerations.DataTypeSimple.String:
					solvedExpression = solvedExpression.FormatDoubleQuoted();
					break;

				case Enumerations.DataTypeSimple.Date:
				case Enumerations.DataTypeSimple.DateTime:
				case Enumerations.DataTypeSimple.Time:
					solvedExpression = '#' + solvedExpression + '#';
					break;
			}

			TraceLog.Logger.LogVerbose("{0} {1} {2} Variable: {3} Value: {4}", "Call", "Macro-Step", "'SetLocalVariable'", parameterName, solvedExpression + this.ParametersForTracelog(parameters));

			var pureVarName = RemoveBrackets(parameterName);
			this.AddOrSetLocalVars(pureVarName, solvedExpression);
		}

		private void SetFieldReadOnly(IndexedList parameters)
		{
			var fieldExpression = RemoveBrackets(parameters[0].Value);
			var expression = this.SolveExpression(parameters[1].Value);
			var state = SolvedExpressionToBool(expression);

			TraceLog.Logger.LogVerbose("{0} {1} {2} Field: {3} ReadOnly: {4}", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.SetFieldReadOnly + "'", fieldExpression, expression + this.ParametersForTracelog(parameters));
			this._handler.SetFieldReadOnlyState(state, fieldExpression);
		}

		/// <summary>
		/// Parameter 1 is optional; without it the field is emptied.
		/// </summary>
		private void SetFieldEmpty(IndexedList parameters)
		{
			string fieldExpression = RemoveBrackets(parameters[0].Value);
			var empty = parameters.Count < 2 || SolvedExpressionToBool(this.SolveExpression(parameters[1].Value));

			TraceLog.Logger.LogVerbose("{0} {1} {2} Field: {3}", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.SetFieldEmpty + "'", fieldExpression);
			this._handler.SetFieldEmpty(fieldExpression, empty);
		}

		/// <summary>
		/// The function name is passed as written, without bracket removal, unlike the field
		/// commands.
		/// </summary>
		private void HighlightContextMenuButton(IndexedList parameters)
		{
			var functionName = parameters[0].Value;
			var expression = this.SolveExpression(parameters[1].Value);
			var state = SolvedExpressionToBool(expression);

			TraceLog.Logger.LogVerbose("{0} {1} {2} ContextMenue-FunctionName: {3} Expression: {4}", "Call", "Macro-Step", "'" + Enumerations.MacroCommand.HighlightContextMenuButton + "'", functionName, expression + this.ParametersForTracelog(parameters));
			this._handler.HighlightContextMenuButton(state, functionName);
		}

		/// <summary>
		/// Parameter 0 names the filter parameter and parameter 1 gives its value. The filter type
		/// defaults to Calculation, or Multiselect for a list. Parameter 2, when it parses as a
		/// bool, sets DeactivateFilerControl. Parameter 3 may name an operator. Only the changed
		/// parameter is handed to the handler, but the whole collection keeps it for later steps.
		/// </summary>
		private void SetAdhocFilterSearch(IndexedList parameters)
		{
			if (parameters.Count < 2)
			{
				return;
			}

			var value = parameters[1].Value;

			Enumerations.DataTypeSimple dataType;
			var isList = false;
			var expr = this.SolveExpression(value, out dataType, out isList);

			var parName = RemoveBrackets(parameters[0].Value);
			var param = this._adHocSearchParameters.FromName(parName);
			if (param == null)
			{
				param = new AdHocFilterSearchParameter();

				this._adHocSearchParameters.Add(param);
			}

			// all parameters to set AdhocFilterSearch with
			param.Name = parName;
			param.DataType = dataType;
			if (!isList)
			{
				param.Value = expr;
				param.FilterType = Enumerations.FilterType.Calculation;						// default
			}
			else
			{
				param.Value = expr;
				param.FilterType = Enumerations.FilterType.Multiselect;
			}

			bool adaptFilterControl;
			if (parameters.Count > 2 && bool.TryParse(parameters[2].Value, out adaptFilterControl))
			{
				param.DeactivateFilerControl = adaptFilterControl;
			}

			if (parameters.Count > 3 && !string.IsNullOrEmpty(parameters[3].Value))
			{
				// Normalises the operator by lower-casing, removing spaces and writing umlauts and
				// ß as ae, oe, ue and ss, e.g. "Enthält nicht" becomes "enthaeltnicht".
				// Unrecognised names keep the default type.
				var operatorName = parameters[3].Value.Trim().ToLower();

				// Leerzeichen beseitigen
				operatorName = operatorName.Replace(" ", "").Replace("ß", "ss").Replace("ä", "ae").Replace("ö", "oe").Replace("ü", "ue");
				switch (operatorName)
				{
					case "=":
						param.FilterType = Enumerations.FilterType.Equal;
						break;

					case "<>":
						param.FilterType = Enumerations.FilterType.Unequal;
						break;

					case ">":
						param.FilterType = Enumerations.FilterType.Greater;
						break;

					case ">=":
						param.FilterType = Enumerations.FilterType.GreaterOrEqual;
						break;

					case "<":
						param.FilterType = Enumerations.FilterType.Less;
						break;

					case "<=":
						param.FilterType = Enumerations.FilterType.LessOrEqual;
						break;

					case "beginntmit":
						param.FilterType = Enumerations.FilterType.BeginsWith;
						break;

					case "zwischen":
						param.FilterType = Enumerations.FilterType.Between;
						break;

					case "berechnet":
						param.FilterType = Enumerations.FilterType.Calculation;
						break;

					case "mehrfachauswahl":
						param.FilterType = Enumerations.FilterType.Multiselect;
						break;

					case "enthaelt":
						param.FilterType = Enumerations.FilterType.Contains;
						break;

					case "istleer":
						param.FilterType = Enumerations.FilterType.IsEmpty;
						break;

					case "istnichtleer":
						param.FilterType = Enumerations.FilterType.IsNotEmpty;
						break;

					case "enthaeltnicht":
						param.FilterType = Enumerations.FilterType.ContainsNot;
						break;

					case "endetmit":
						param.FilterType = Enumerations.FilterType.EndsWith;
						break;

					case "wie":
						param.FilterType = Enumerations.FilterType.Like;
						break;

					case "nichtwie":
						param.FilterType = Enumerations.FilterType.NotLike;
						break;
				}
			}

			this._handler.SetAdhocFilterSearch(param);

			TraceLog.Logger.LogVerbose(
				"{0} {1} {2} NamedParameter: {3} Expression: {4}", "Call",
				"Macro-Step", "'" + Enumerations.MacroCommand.SetAdhocFilterSearch + "'",
				param.Name, param.Value + this.ParametersForTracelog(parameters));
		}

		#endregion "set attribute"

		/// <summary>
		/// Copies the flags of the innermost If back into the fields and returns the execute state
		/// that applied before that If. With an empty stack no field changes and true is returned.
		/// </summary>
		private bool LoadIfData()
		{
			if (this._ifStatements.Count <= 0)
			{
				return true;
			}

			var ifData = this._ifStatements[this._ifStatements.Count - 1];
			this._elseBlock = ifData.ElseBlock;
			this._elseIfBlock = ifData.ElseIfBlock;
			this._ifBlock = ifData.IfBlock;
			this._executeMacro = ifData.ExecuteMacro;
			this._executeElse = ifData.ExecuteElse;

			return ifData.PreviousExecuteMacro;
		}

		/// <summary>
		/// Called right after an If has pushed its snapshot: the snapshot's ExecuteMacro, still the
		/// enclosing state, is kept as PreviousExecuteMacro before StoreIfData overwrites it.
		/// </summary>
		private void StoreInitialIfData()
		{
			var ifData = this._ifStatements[this._ifStatements.Count - 1];
			ifData.PreviousExecuteMacro = ifData.ExecuteMacro;
			this.StoreIfData();
		}

		/// <summary>
		/// Writes the current flags into the innermost entry; the stack must not be empty,
		/// otherwise the index -1 throws.
		/// </summary>
		private void StoreIfData()
		{
			var ifData = this._ifStatements[this._ifStatements.Count - 1];
			ifData.ExecuteMacro = this._executeMacro;
			ifData.IfBlock = this._ifBlock;
			ifData.ElseBlock = this._elseBlock;
			ifData.ElseIfBlock = this._elseIfBlock;
			ifData.ExecuteElse = this._executeElse;
		}

		#region "parser"

		/// <summary>
		/// Methode zum Ersetzen von Platzhaltern durch ihren Wert
		/// </summary>
		/// <param name="expression">String in dem Platzhalter nach Werte ersetzt werden sollen"/></param>
		/// <returns>Umgewandelter Text oder Nothing</returns>
		internal string ReplacePlaceholders(string expression)
		{
			Enumerations.DataTypeSimple dataTypeIgnored;
			return this.ReplacePlaceholders(expression, out dataTypeIgnored);
		}

		/// <summary>
		/// Methode zum Ersetzen von Platzhaltern durch ihren Wert
		/// </summary>
		/// <param name="expression">String in dem Platzhalter nach Werte ersetzt werden sollen</param>
		/// <param name="dataType">Datentyp des Feldes</param>
		/// <returns>Umgewandelter Text oder Nothing</returns>
		[SuppressMessage("Microsoft.Maintainability", "CA1502:AvoidExcessiveComplexity", Justification = "Risiko ist eingeschätzt")]
		internal string ReplacePlaceholders(string expression, out Enumerations.DataTypeSimple dataType)
		{
			dataType = Enumerations.DataTypeSimple.Undefined;

			string result = null;
			string fieldName = null;
			var open = false;
			var closed = false;
			var bracketCounter = 0;
			var bracketOpen = 0;
			var bracketClosed = 0;
			var expressionIsStringLiteral = false;

			for (var i = 0; i <= expression.Length - 1; i++)
			{
				if (expression[i] == '"')
				{
					expressionIsStringLiteral = !expressionIsStringLiteral;
				}

				if (expressionIsStringLiteral)
				{
					result += expression[i];
					continue;
				}

				switch (expression[i])
				{
					// bracketCounter tracks nesting depth; bracketOpen and bracketClosed hold the
					// positions of the last '[' and ']' seen.
					case '[': open = true; bracketCounter++; bracketOpen = i; break;
					case ']': bracketCounter--; closed = true; bracketClosed = i; break;
				}

				if (!open && !closed)
				{
					result += expression[i];
				}

				if (closed)
				{
					closed = false;
					if (bracketCounter == 0)
					{
						open = false;
						var found = false;
						if (!string.IsNullOrEmpty(fieldName))
						{
							if (fieldName.StartsWith("_"))
							{
								switch (fieldName)
								{
									// These names keep their underscore only in macro text; they
									// are looked up as handler fields, not as local variables.
									case "_DialogState":
									case "_IsDirty":
									case "_IsTemporarySaved":
									case "_AppDate":
									case "_AppYear":

										// remove leading underscore since those variables are not local variables
										fieldName = fieldName.TrimStart('_');
										break;

									default:
										string value;
										if (this._localVars.TryGetValue(fieldName, out value))
										{
											found = true;
											result += value;
										}

										break;
								}
							}

							// The function word is checked just before the opening bracket. Its
							// own text has already been copied into the result, so only the name
							// is replaced, e.g. IsEnabled([F]) becomes IsEnabled( followed by the
							// state and ).
							if (IsPraefixText(expression, "IsEnabled([", bracketOpen))
							{
								result += this._handler.GetFieldActiveState(fieldName);
								dataType = Enumerations.DataTypeSimple.Boolean;
								found = true;
							}
							else if (IsPraefixText(expression, "IsVisible([", bracketOpen))
							{
								result += this._handler.GetFieldVisibleState(fieldName);
								dataType = Enumerations.DataTypeSimple.Boolean;
								found = true;
							}
							else if (IsPraefixText(expression, "IsReadOnly([", bracketOpen))
							{
								result += this._handler.GetFieldReadOnlyState(fieldName);
								dataType = Enumerations.DataTypeSimple.Boolean;
								found = true;
							}
							else if (IsPraefixText(expression, "ItemCount([", bracketOpen))
							{
								result += this._handler.GetFieldItemCount(fieldName);
								dataType = Enumerations.DataTypeSimple.Integer;
								found = true;
							}
							else if (IsPraefixText(expression, "GetDataRefValue([", bracketOpen))
							{
								// Hands the whole expression to ReplaceMultiplePlaceholders, which
								// reads both arguments from the parentheses.
								result += this._handler.ReplaceMultiplePlaceholders(expression, out dataType);
								found = true;
							}
						}

						if (!found)
						{
							// An underscore name that is neither a known variable nor a function
							// argument is an undefined variable and aborts with an exception.
							if (fieldName.StartsWith("_"))
							{
								// this is not a GetMethod parameter as 'fullname' is it must be an undefined variable
								var ex = new ArgumentException(string.Format("MacroInterpreter: Die lokale Variable '{0}' ist nicht definiert.", fieldName));
								throw ex;
							}

							var fieldValue = this._handler.GetFieldValue(fieldName);
							if (fieldValue != null)
							{
								dataType = fieldValue.DataType;

								// A multi-value field is joined with ';', each entry carrying its
								// type marker.
								if (fieldValue.IsValueList && fieldValue.ResultList != null)
								{
									var itemIndex = 0;
									foreach (var item in fieldValue.ResultList)
									{
										if (itemIndex > 0)
										{
											result += ';';
										}

										itemIndex++;
										result += OperandStringFromText(item, dataType);
									}
								}
								else
								{
									result += OperandStringFromText(fieldValue.Result, fieldValue.DataType);
								}
							}
						}

						fieldName = null;
					}
					else if (bracketClosed - bracketOpen > 0)
					{
						// An inner bracket closed while the outer one is still open: its raw name
						// text is cut from the gathered name and replaced by its resolved value.
						// Example: [A[_i]] with _i = 2 gathers A_i, becomes A2, and the field A2
						// is then read.
						if (expression.Length > 0)
						{
							var subExpr = expression.Substring(bracketOpen + 1, bracketClosed - bracketOpen - 1);
							if (fieldName != null && fieldName.Length - subExpr.Length > 0)
							{
								fieldName = fieldName.Substring(0, fieldName.Length - subExpr.Length);
							}

							fieldName += this.ReplacePlaceholders(string.Concat("[", subExpr, "]"));
						}
					}
				}

				if (open && expression[i] != '[' && expression[i] != ']')
				{
					fieldName += expression[i];
				}
			}

			return result;
		}

		/// <summary>
		/// Ersetzt Platzhalter mit Parametern
		/// </summary>
		/// <param name="expression">Ausdruck</param>
		/// <param name="dataType">Datentyp des Werts</param>
		/// <returns>Ergebnis</returns>
		[SuppressMessage("Microsoft.Maintainability", "CA1502:AvoidExcessiveComplexity", Justification = "Risiko ist eingeschätzt")]
		internal string ReplaceMultiplePlaceholders(string expression, out Enumerations.DataTypeSimple dataType)
		{
			dataType = Enumerations.DataTypeSimple.Undefined;

			var closed = false;
			var bracketCounter = 0;
			var bracketOpen = 0;
			var bracketClosed = 0;
			string[] parameters = null;

			for (var i = 0; i <= expression.Length - 1; i++)
			{
				switch (expression[i])
				{
					case '(': bracketCounter++; bracketOpen = i; break;
					case ')': bracketCounter--; closed = true; bracketClosed = i; break;
				}

				if (closed)
				{
					closed = false;
					if (bracketCounter == 0)
					{
						// get the caller parameters
						var paramExpr = expression.Substring(bracketOpen + 1, bracketClosed - bracketOpen - 1).Trim();
						if (paramExpr.Length > 0)
						{
							parameters = paramExpr.Split(',');
							for (var i2 = 0; i2 <= parameters.Length - 1; i2++)
							{
								parameters[i2] = parameters[i2].Trim();
								parameters[i2] = RemoveBrackets(RemoveQuotes(parameters[i2]));
							}
						}
					}
				}
			}

			if (parameters == null)
			{
				return null;
			}

			if (parameters.Length != 2)
			{
				return null;
			}

			if (string.IsNullOrEmpty(parameters[0]) || string.IsNullOrEmpty(parameters[1]))
			{
				return null;
			}

			var result = this._handler.GetDataRefValue(parameters[0], parameters[1]);
			if (!string.IsNullOrEmpty(result.Error))
			{
				ILoggerExtension.LogError(TraceLog.Logger, "Macro '{0}': " + result.Error, this._handler.MacroTitle);
			}

			dataType = result.DataType;

			// transform to the string representation of the operand type
			return OperandStringFromText(Conversion.ToString(result.Value, false, dataType), dataType);
		}

		/// <summary>
		/// Tests whether praefixText ends at position start, ignoring case. Example: in
		/// "isenabled([X])" the '[' is at 10, so the 11 characters from 0 are compared.
		/// </summary>
		private bool IsPraefixText(string expression, string praefixText, int start)
		{
			var myStart = start - praefixText.Length + 1;
			if (myStart < 0)
			{
				return false;
			}

			var splicedString = expression.Substring(myStart, praefixText.Length);

			return splicedString.ToLowerInvariant() == praefixText.ToLowerInvariant();
		}

		/// <summary>
		/// Methode zur Auswertung der Parameter und Operatoren einer IF-Bedigung
		/// </summary>
		/// <param name="expression">Zu verarbeitender Text</param>
		/// <returns>Die übergebene Funktion mit eingesetzen Werten für die einzelnen Parameter</returns>
		internal string SolveExpression(string expression)
		{
			Enumerations.DataTypeSimple dataType;
			bool isList;
			return this.SolveExpression(expression, out dataType, out isList);
		}

		/// <summary>
		/// Methode zur Auswertung der Parameter und Operatoren einer IF-Bedigung
		/// </summary>
		/// <param name="expression">Zu verarbeitender Text</param>
		/// <param name="dataType">Ermittelter Datentyp</param>
		/// <param name="isList">MultiSelect?</param>
		/// <returns>Die übergebene Funktion mit eingesetzen Werten für die einzelnen Parameter</returns>
		internal string SolveExpression(string expression, out Enumerations.DataTypeSimple dataType, out bool isList)
		{
			if (expression.Contains("[") && expression.Contains("]"))
			{
				expression = this.ReplacePlaceholders(expression);
			}

			dataType = Enumerations.DataTypeSimple.Undefined;
			isList = false;

			char delimiter = '"';
			string[] items = SeparatedListParser.GetItems(expression, ';', delimiter);
			if (items.Length == 0)
			{
				return string.Empty;
			}

			if (items.Length == 1)
			{
				object value = Evaluator.Evaluate(this._handler, expression, ref dataType);
				return Conversion.ToString(Conversion.Convert(value, dataType, true), false, dataType);
			}

			isList = true;
			for (var i = 0; i < items.Length; i++)
			{
				string item = items[i];

				// list values are separated by ';'
				object value = Evaluator.Evaluate(this._handler, item, ref dataType);
				delimiter = Conversion.GetDelimiter(dataType);
				items[i] = Conversion.ToString(Conversion.Convert(value, dataType, true), false, dataType);
			}

			return SeparatedListParser.GetList(items, ';', delimiter);
		}

		/// <summary>
		/// Löst die Operatoren und Feldnamen eines ausgewertenden Ausdrucks für boolesche Werte auf
		/// </summary>
		/// <param name="solvedExpression">Ausdruck zur Auswertung</param>
		/// <returns>True/False</returns>
		private static bool SolvedExpressionToBool(string solvedExpression)
		{
			return solvedExpression != string.Empty
				&& !string.Equals(solvedExpression, bool.FalseString, StringComparison.InvariantCultureIgnoreCase)
				&& solvedExpression != "0";
		}

		/// <summary>
		/// Löscht die [] von einem Platzhaltertext
		/// </summary>
		/// <param name="parameter">Text von welchem die [] gelöscht werden sollen.</param>
		/// <returns>Text ohne []</returns>
		public static string RemoveBrackets(string parameter)
		{
			return RemoveEnclosure(parameter, "[", "]");
		}

		/// <summary>
		/// Löscht die " von einem Text
		/// </summary>
		/// <param name="parameter">Text von welchem die " gelöscht werden sollen.</param>
		/// <returns>Text ohne "</returns>
		public static string RemoveQuotes(string parameter)
		{
			return RemoveEnclosure(parameter, "\"", "\"");
		}

		/// <summary>
		/// Löscht Start- und End-Kennungen
		/// </summary>
		/// <param name="parameter">Text von welchem die Kennung gelöscht werden soll</param>
		/// <param name="startparameter">Zeichen/Zeichenkette die am Anfang stehen</param>
		/// <param name="endparameter">Zeichen/Zeichenkette die am Ende stehen</param>
		/// <returns>Text ohne Kennungen</returns>
		public static string RemoveEnclosure(string parameter, string startparameter, string endparameter)
		{
			if (string.IsNullOrEmpty(parameter))
			{
				return parameter;
			}

			if (parameter.StartsWith(startparameter) && parameter.EndsWith(endparameter))
			{
				parameter = parameter.Substring(1, parameter.Length - 2);
			}

			return parameter;
		}

		/// <summary>
		/// lokale Variable erzeugen
		/// </summary>
		/// <param name="varName">Name der Variable, beginnend mit einem Unterstrich</param>
		/// <param name="value">Inhalt invariant als Text</param>
		private void AddOrSetLocalVars(string varName, string value)
		{
			if (string.IsNullOrEmpty(varName))
			{
				return;
			}

			if (!varName.StartsWith("_"))
			{
				var ex = new ArgumentException(string.Format("MacroInterpreter: Lokale Variablen müssen mit einem Unterstrich beginnen. Name '{0}'", varName));
				throw ex;
			}

			if (this._localVars.ContainsKey(varName))
			{
				this._localVars[varName] = value;
			}
			else
			{
				this._localVars.Add(varName, value);
			}
		}

		private static string OperandStringFromText(string valueInvariant, Enumerations.DataTypeDataRecord dataType)
		{
			return OperandStringFromText(valueInvariant, Conversion.DataTypeDataRecordToSimple(dataType));
		}

		/// <summary>
		/// Adds type markers: Undefined is unchanged, String is double-quoted, dates and times are
		/// wrapped in '#', and other types stay bare, with empty text becoming "0".
		/// </summary>
		private static string OperandStringFromText(string valueInvariant, Enumerations.DataTypeSimple dataType)
		{
			switch (dataType)
			{
				case Enumerations.DataTypeSimple.Undefined:
					return valueInvariant;

				case Enumerations.DataTypeSimple.String:
					return valueInvariant.FormatDoubleQuoted();

				case Enumerations.DataTypeSimple.Date:
				case Enumerations.DataTypeSimple.DateTime:
				case Enumerations.DataTypeSimple.Time:
					return '#' + valueInvariant + '#';

				default:
					var result = valueInvariant;
					if (result.Length == 0)
					{
						result = "0";
					}

					return result;
			}
		}

		/// <summary>
		/// Guesses a type from operand text. A leading quote means String; a leading '#' means
		/// DateTime when the text has a ':' and Date otherwise; True or False in any case mean
		/// Boolean. Any other non-empty text, e.g. abc, is Decimal, and empty text is Undefined.
		/// </summary>
		private static Enumerations.DataTypeSimple DataTypeFromExpression(string solvedExpression)
		{
			var dataType = Enumerations.DataTypeSimple.Undefined;
			if (!string.IsNullOrEmpty(solvedExpression))
			{
				if (solvedExpression.StartsWith("\""))
				{
					dataType = Enumerations.DataTypeSimple.String;
				}
				else if (solvedExpression.StartsWith("#"))
				{
					if (solvedExpression.Contains(":"))
					{
						dataType = Enumerations.DataTypeSimple.DateTime;
					}
					else
					{
						dataType = Enumerations.DataTypeSimple.Date;
					}
				}
				else if (solvedExpression.Equals(bool.TrueString, StringComparison.OrdinalIgnoreCase)
					|| solvedExpression.Equals(bool.FalseString, StringComparison.OrdinalIgnoreCase))
				{
					dataType = Enumerations.DataTypeSimple.Boolean;
				}
				else
				{
					dataType = Enumerations.DataTypeSimple.Decimal;
				}
			}

			return dataType;
		}

		private static string OperandStringToText(string valueInvariant)
		{
			return OperandStringToText(valueInvariant, DataTypeFromExpression(valueInvariant));
		}

		private static string OperandStringToText(string valueInvariant, Enumerations.DataTypeDataRecord dataType)
		{
			return OperandStringToText(valueInvariant, Conversion.DataTypeDataRecordToSimple(dataType));
		}

		/// <summary>
		/// Removes type markers. Null gives "". For String, doubled quotes are collapsed first,
		/// then one leading and one trailing quote are cut, e.g. "say ""hi""" in outer quotes
		/// becomes say "hi". Date types need '#' at both ends and a length over 2, otherwise the
		/// result is empty. Other types pass unchanged.
		/// </summary>
		private static string OperandStringToText(string valueInvariant, Enumerations.DataTypeSimple dataType)
		{
			if (valueInvariant == null)
			{
				valueInvariant = string.Empty;
			}
			else if (valueInvariant.Length > 0)
			{
				switch (dataType)
				{
					case Enumerations.DataTypeSimple.String:
						valueInvariant = valueInvariant.Replace("\"\"", "\"");
						if (valueInvariant.Substring(0, 1) == "\"")
						{
							valueInvariant = valueInvariant.Substring(1);
						}

						if (valueInvariant.Length > 0 && valueInvariant.Substring(valueInvariant.Length - 1, 1) == "\"")
						{
							valueInvariant = valueInvariant.Substring(0, valueInvariant.Length - 1);
						}

						return valueInvariant;

					case Enumerations.DataTypeSimple.Date:
					case Enumerations.DataTypeSimple.DateTime:
					case Enumerations.DataTypeSimple.Time:
						if (valueInvariant.Length > 2 && valueInvariant.StartsWith("#") && valueInvariant.EndsWith("#"))
						{
							return valueInvariant.Substring(1, valueInvariant.Length - 2);
						}

						return string.Empty;
				}
			}

			return valueInvariant;
		}

		#endregion "parser"

		#region "ContextMenuParameter"

		/// <summary>
		/// Exports every variable without its type marker, with the type guessed from its text; all
		/// values in the result are strings.
		/// </summary>
		internal Dictionary<string, object> GetTempVarsTyped()
		{
			var result = new Dictionary<string, object>();

			foreach (var pair in this._localVars)
			{
				result.Add(pair.Key, OperandStringToText(pair.Value));
			}

			return result;
		}

		/// <summary>
		/// Replaces all variables with the given ones; each value's runtime type picks the data
		/// type for invariant text and markers. Keys are taken as given, without the underscore
		/// rule of AddOrSetLocalVars, and a null dictionary leaves the variables unchanged.
		/// </summary>
		internal void SetTempVarsTyped(Dictionary<string, object> tempVars)
		{
			if (tempVars == null)
			{
				return;
			}

			this._localVars.Clear();
			foreach (var pair in tempVars)
			{
				Enumerations.DataTypeSimple dataType = Conversion.DataTypeSimpleFromSystem(pair.Value.GetType());
				var dataTypeInvariantText = Conversion.ToString(pair.Value, false, dataType);
				this._localVars.Add(pair.Key, OperandStringFromText(dataTypeInvariantText, dataType));
			}
		}

		#endregion "ContextMenuParameter"

		#endregion "private methods"
	}
}
