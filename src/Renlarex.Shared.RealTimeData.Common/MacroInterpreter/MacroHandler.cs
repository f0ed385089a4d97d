/*
 * Connects a macro interpreter to the host application. MacroHandler owns one MacroInterpreter and
 * one MacroCallback delegate. Each callback method builds a MacroCallbackArgs tagged with a
 * CallbackType and fills the parameter object that type allocates. It then invokes the delegate
 * synchronously and reads the results back from that same object. The ExecuteMacros methods run a
 * macro list step by step, stop when a step cancels or the interpreter reports it has stopped, and
 * wrap failures in a MacroException that names the macro title, line and command. Local variables
 * live in the interpreter's dictionary; they can be copied into a new handler or passed through an
 * XML string.
 */
namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	using System;
	using System.Collections.Generic;
	using System.Xml;
	using Renlarex.Core.Logging;
	using Renlarex.Shared.RealTimeData.Common.Exceptions;
	using Renlarex.Shared.RealTimeData.Common.Properties;

	/// <summary>
	/// Carries one request from the handler to the host callback. Type decides which single
	/// parameter property the constructor allocates, and every other parameter property stays null.
	/// A callback must therefore read only the property that matches Type. The handler writes
	/// inputs into that object and reads outputs back from it after the call.
	/// </summary>
	public class MacroCallbackArgs
	{
		/// <summary>
		/// Starts as an empty string so MacroTitle is never null before the constructor assigns it;
		/// the constructor then stores whatever title it is given, null included.
		/// </summary>
		private string _macroTitle = "";

		public MacroCallbackArgs(MacroHandler sender, CallbackType type, string macroTitle)
		{
			this.Type = type;
			this.MacroTitle = macroTitle;

			// Some types share one parameter object. SetFieldValue and SetFieldEmpty use
			// SetFieldValueParams, the three field UI state queries use GetFieldUiStateParams, and
			// Error, MessageField and GetMessageFromMetadata use MessageFieldParameters. A type
			// with no case here, such as RefreshList, leaves every parameter property null.
			switch (type)
			{
				// Feldzugriff
				case CallbackType.GetFieldValue:
				this.GetFieldValueParams = new GetFieldValueParameters
				{
					Sender = sender
				};
				break;
				case CallbackType.SetFieldValue:
				case CallbackType.SetFieldEmpty:
				this.SetFieldValueParams = new SetFieldValueParameters
				{
					Sender = sender
				};
				break;
				case CallbackType.SetFieldActiveState:
				this.SetFieldActiveStateParams = new SetFieldActiveStateParameters()
				{
					Sender = sender
				};
				break;
				case CallbackType.SetFieldVisibilityState:
				this.SetFieldVisibilityStateParams = new SetFieldVisibilityStateParameters()
				{
					Sender = sender
				};
				break;
				case CallbackType.SetFieldReadOnlyState:
				this.SetFieldReadOnlyStateParams = new SetFieldReadOnlyStateParameters()
				{
					Sender = sender
				};
				break;
				case CallbackType.GetFieldActiveState:
				case CallbackType.GetFieldVisibleState:
				case CallbackType.GetFieldReadOnlyState:
				this.GetFieldUiStateParams = new FieldUiStateParameters()
				{
					Sender = sender
				};
				break;
				case CallbackType.GetFieldItemCount:
				this.GetFieldItemCountParams = new GetFieldItemCountParameters()
				{
					Sender = sender
				};
				break;
				case CallbackType.HighlightContextMenuButton:
				this.HighlightContextMenuButtonParams = new HighlightContextMenuButtonParameters()
				{
					Sender = sender
				};
				break;
				case CallbackType.Error:
				case CallbackType.MessageField:
				case CallbackType.GetMessageFromMetadata:
				this.MessageFieldParameters = new MessageFieldParameters()
				{
					Sender = sender
				};
				break;
				case CallbackType.ErrorToMessageList:
				this.ErrorToMessageListParameters = new ErrorToMessageListParameters()
				{
					Sender = sender
				};
				break;
				case CallbackType.InfoToMessageList:
				this.InfoToMessageListParameters = new InfoToMessageListParameters()
				{
					Sender = sender
				};
				break;
				case CallbackType.CallMacroDll:
				this.CallMacroDllParameters = new CallMacroDllParameters()
				{
					Sender = sender
				};
				break;
				#region Auswahldialoge usw.
				case CallbackType.OpenSelectionDialog:
				this.SelectionDialogParameters = new SelectionDialogParameters()
				{
					Sender = sender
				};
				break;
				case CallbackType.OpenReport:
				this.OpenReportParameters = new OpenReportParameters()
				{
					Sender = sender
				};
				break;
				case CallbackType.VBACall:
				this.VbaCallParameters = new VbaCallParameters()
				{
					Sender = sender
				};
				break;
				case CallbackType.SetAdHocFilterSearch:
				// Unlike every other branch, this parameter object is created without a Sender.
				this.AdHocFilterSearchParameters = new AdHocFilterSearchParameters();
				break;
				case CallbackType.CallContextMenu:
				this.CallContextMenuParameters = new CallContextMenuParameters()
				{
					Sender = sender
				};
				break;
				#endregion
				case CallbackType.SearchDataRecord:
				this.SearchDataRecordParameters = new SearchDataRecordParameters()
				{
					Sender = sender
				};
				break;
				case CallbackType.SaveDataRecord:
				// ShowQuestion defaults to false here; CallSaveDataRecord overwrites it with the
				// caller's value.
				this.SaveDataRecordParameters = new SaveDataRecordParameters()
				{
					ShowQuestion = false,
					Sender = sender
				};
				break;

				case CallbackType.LoadDataRecord:
				this.LoadDataRecordParameters = new LoadDataRecordParameters()
				{
					Sender = sender
				};
				break;

				case CallbackType.InsertText:
				this.InsertTextParameters = new InsertTextParameters()
				{
					Sender = sender
				};
				break;

				case CallbackType.GetDataRefValue:
				this.GetDataRefValueParameters = new GetDataRefValueParameters()
				{
					Sender = sender
				};
				break;

				case CallbackType.RefreshDataReference:
				this.RefreshDataReferenceParameters = new RefreshDataReferenceParameters()
				{
					Sender = sender
				};
				break;

				case CallbackType.AddRecentListEntry:
				this.AddRecentListEntryParameters = new AddRecentListEntryParameters()
				{
					Sender = sender
				};
				break;
			}
		}

		/// <summary>
		/// The setters are private, so only the constructor sets Type and allocates the matching
		/// parameter object, and the two stay consistent.
		/// </summary>
		public CallbackType Type { get; private set; }

		public string MacroTitle
		{
			get { return this._macroTitle; }
			set { this._macroTitle = value; }
		}

		public GetFieldValueParameters GetFieldValueParams { get; private set; }
		public SetFieldValueParameters SetFieldValueParams { get; private set; }
		public SetFieldActiveStateParameters SetFieldActiveStateParams { get; private set; }
		public SetFieldVisibilityStateParameters SetFieldVisibilityStateParams { get; private set; }
		public SetFieldReadOnlyStateParameters SetFieldReadOnlyStateParams { get; private set; }
		public FieldUiStateParameters GetFieldUiStateParams { get; private set; }
		public GetFieldItemCountParameters GetFieldItemCountParams { get; private set; }
		public HighlightContextMenuButtonParameters HighlightContextMenuButtonParams { get; private set; }
		public MessageFieldParameters MessageFieldParameters { get; private set; }
		public ErrorToMessageListParameters ErrorToMessageListParameters { get; private set; }
		public InfoToMessageListParameters InfoToMessageListParameters { get; private set; }

		public CallMacroDllParameters CallMacroDllParameters { get; private set; }

		public SelectionDialogParameters SelectionDialogParameters { get; private set; }
		public OpenReportParameters OpenReportParameters { get; private set; }
		public VbaCallParameters VbaCallParameters { get; private set; }
		public AdHocFilterSearchParameters AdHocFilterSearchParameters { get; private set; }
		public CallContextMenuParameters CallContextMenuParameters { get; private set; }

		public SearchDataRecordParameters SearchDataRecordParameters { get; private set; }
		public SaveDataRecordParameters SaveDataRecordParameters { get; private set; }
		public LoadDataRecordParameters LoadDataRecordParameters { get; private set; }
		public InsertTextParameters InsertTextParameters { get; private set; }

		public GetDataRefValueParameters GetDataRefValueParameters { get; private set; }
		public RefreshDataReferenceParameters RefreshDataReferenceParameters { get; private set; }

		public AddRecentListEntryParameters AddRecentListEntryParameters { get; private set; }

	}

	/// <summary>
	/// Holds the state that one macro run shares: the callback, the interpreter it creates for
	/// itself, the application context (which can change), the current MacroTitle that every
	/// callback carries, and the run flags.
	/// </summary>
	public class MacroHandler
	{
		#region Member

		/// <summary>
		/// May be null. Every callback method checks it first and then returns without calling out,
		/// mostly with a neutral value (nothing, false, 0 or null); MessageField simulates the
		/// default button instead.
		/// </summary>
		private readonly MacroCallback _callback;
		private readonly MacroInterpreter _interpreter;
		/// <summary>
		/// Not readonly, because several callbacks replace it when the host returns a non-null
		/// Context; later callbacks in the same handler then pass the new context.
		/// </summary>
		private ApplicationContext _context;

		#endregion

		#region Factories

		/// <summary>
		/// Copies the context, callback, IsRunningOnServer, IsRecordInsert and every local variable
		/// into a handler with a new interpreter. MacroTitle, IsFromField and IsToField are not
		/// copied and start at their defaults.
		/// </summary>
		public MacroHandler(MacroHandler handler)
			: this(handler.Context, handler.Callback, handler.IsRunningOnServer, handler.IsRecordInsert)
		{
			foreach (KeyValuePair<string, string> s in handler.LocalVars)
			{
				// Each pair is added with Dictionary.Add, so a key already present in the new
				// interpreter's dictionary would make this throw.
				this._interpreter._localVars.Add(s.Key, s.Value);
			}
		}

		/// <summary>
		/// Creates a handler without an ApplicationContext; callbacks then pass a null Context
		/// until one of them hands a context back.
		/// </summary>
		public MacroHandler(MacroCallback handler, bool isRunningOnServer, bool isRecordInsert)
			: this(null, handler, isRunningOnServer, isRecordInsert)
		{
		}

		public MacroHandler(ApplicationContext context, MacroCallback handler, bool isRunningOnServer, bool isRecordInsert)
		{
			this._context = context;
			this._callback = handler;
			// Each handler creates its own interpreter and passes itself to it.
			this._interpreter = new MacroInterpreter(this);
			this.IsRunningOnServer = isRunningOnServer;
			this.IsRecordInsert = isRecordInsert;
		}

		#endregion

		/// <summary>
		/// Delegate, um die MacroActions abzuarbeiten.
		/// Alle die das benötigen, können in der Anwendung dann Ihre eigene Action-Methode definieren
		/// und diese wird direkt in diesem Objekt hinterlegt.
		/// </summary>
		public delegate void MacroCallback(MacroCallbackArgs args);

		/// <summary>
		/// Führt alle Makros (MacroCollection) aus und enthält Trace-Meldungen bzgl. Makrobeginn und Makroende
		/// </summary>
		/// <param name="context">
		/// Der ApplicationContext wird benötigt, falls ein RecordBrowser aus der API neu angelegt werden muss (LoadDataRecord)
		/// </param>
		public static void ExecuteMacros(ApplicationContext context, Macros macros, MacroCallback callback, string macroTitle, bool isRunningOnServer, bool isRecordInsert, out bool cancel)
		{
			// Set before anything runs, so the caller gets false when the list is null or empty.
			cancel = false;
			MacroHandler macroHandler = null;
			// Counts steps from 1; each step receives it, and the error text falls back to it when
			// no interpreter exists.
			int lineNumber = 0;
			// Suffix added to both trace lines when there is nothing to run. For example, title
			// 'OnSave' with an empty list logs Call Macro-Anfang 'OnSave (No Macro-Steps)'.
			string emptyMacrosInfo = (macros != null && macros.Count > 0) ? "" : " (No Macro-Steps)";
			TraceLog.Logger.LogVerbose(
				string.Format("Call Macro-Anfang '{0}'", macroTitle + emptyMacrosInfo));

			try
			{
				if (macros != null && macros.Count > 0)
				{
					// The handler is created only when there are steps, so a null or empty list
					// never creates an interpreter and never reaches the callback.
					macroHandler = new MacroHandler(context, callback, isRunningOnServer, isRecordInsert)
					{
						MacroTitle = macroTitle
					};
					// Resets the new interpreter before the first step.
					macroHandler._interpreter.Reset();

					// Example: with three macros where the second returns cancel, lineNumber
					// reaches 2 and the loop breaks. The third macro never runs, and the caller
					// gets cancel = true.
					foreach (Macro macro in macros)
					{
						lineNumber++;

						// Makro ausführen
						macroHandler.ExecuteMacro(macro, lineNumber, out cancel);

						// Schleife abbrechen falls Makro den Inhalt "Cancel" hatte oder ein "STOP" erfolgt ist, d.h. IsStopped = true
						if (cancel || macroHandler._interpreter.IsStopped)
						{
							break;
						}
					}
				}
				TraceLog.Logger.LogVerbose(
					string.Format("Call Macro-Ende '{0}'", macroTitle + emptyMacrosInfo));
			}
			catch (UserFriendlyClientException ex)
			{
				// Exceptions of this type reach the caller without the wrapper that adds the macro
				// title and line to other failures.
				throw ex;
			}
			catch (Exception ex)
			{
				// macroHandler is still null if the failure came before it was assigned;
				// CreateNewMacroException then uses the counted lineNumber.
				var interpreter = macroHandler != null ? macroHandler._interpreter : null;
				var macroEx = CreateNewMacroException(macroTitle, interpreter, lineNumber, ex);
				// Logs the original exception, while the caller receives the wrapper.
				TraceLog.Logger.LogError(ex);
				throw macroEx;
			}
		}

		/// <summary>
		/// Führt alle Makros (MacroCollection) aus und enthält Trace-Meldungen bzgl. Makrobeginn und Makroende
		/// </summary>
		public void ExecuteMacros(Macros macros, string macroTitle, out bool cancel)
		{
			// Unlike the static overload, this runs on the existing handler, so its callback,
			// context and flags carry over from earlier calls.
			cancel = false;
			int lineNumber = 0;
			string emptyMacrosInfo = (macros != null && macros.Count > 0) ? "" : " (No Macro-Steps)";
			TraceLog.Logger.LogVerbose(
				string.Format("Call Macro-Anfang '{0}'", (macroTitle + emptyMacrosInfo)));

			try
			{
				// Reset runs here even for an empty list, which the static overload skips.
				this._interpreter.Reset();
				if (macros != null && macros.Count > 0)
				{
					// MacroTitle is replaced only when there are steps; with an empty list the
					// previous title stays.
					this.MacroTitle = macroTitle;

					foreach (Macro macro in macros)
					{
						lineNumber++;
						this.ExecuteMacro(macro, lineNumber, out cancel);

						// Schleife abbrechen falls Makro den Inhalt "Cancel" hatte oder ein "STOP" erfolgt ist, d.h. IsStopped = true
						if (cancel || this._interpreter.IsStopped)
						{
							break;
						}
					}
				}

				TraceLog.Logger.LogVerbose(
					string.Format("Call Macro-Ende '{0}'", (macroTitle + emptyMacrosInfo)));
			}
			catch (Exception ex)
			{
				// Every exception is wrapped here, including UserFriendlyClientException, which
				// the static overload lets through unwrapped. Here it is the wrapper, not the
				// original, that gets logged.
				var macroEx = CreateNewMacroException(macroTitle, this._interpreter, lineNumber, ex);
				TraceLog.Logger.LogError(macroEx);
				throw macroEx;
			}
		}

		/// <summary>
		/// When an interpreter exists, its CurrentMacro and LineNumber override the caller's count.
		/// The command text is the translated command name followed by each parameter value after '
		/// | '. For example, parameters 'Amount' and '10' yield '&lt;name&gt; | Amount | 10'. With
		/// no interpreter or no current macro the text stays empty, and the original exception
		/// becomes the inner exception.
		/// </summary>
		private static MacroException CreateNewMacroException(string macroTitle, MacroInterpreter interpreter, int lineNumber, Exception ex)
		{
			Macro macro = null;
			var line = lineNumber;

			if (interpreter != null)
			{
				macro = interpreter.CurrentMacro;
				line = interpreter.LineNumber;
			}

			var text = "";

			if (macro != null)
			{
				text = macro.ComputeTranslatedCommandName();
				if (macro.Parameters != null)
				{
					foreach (IndexedValue indexedValue in macro.Parameters)
					{
						text = string.Concat(new string[]
						{
							text, 
							" | ", 
							indexedValue.Value
						});
					}
				}
			}

			var message = Resources.ErrorOnExecuteMacroFormat(macroTitle, line, text);
			return new MacroException(message, ex);
		}

		/// <summary>
		/// Anstatt ganze MacroCollection auszuführen, muss ggf. eine einzelne Makro-Instruktion
		/// ausgeführt werden.
		/// </summary>
		public void ExecuteMacro(Macro macro, int lineNumber, out bool cancel)
		{
			// Runs one step without Reset, so it continues from whatever state earlier steps left
			// in the interpreter. cancel comes straight from the interpreter.
			this._interpreter.Run(macro, lineNumber, out cancel);
		}

		/// <summary>
		/// Ausdruck wird gelöst und es wird true bzw. false als Ergebnis zurückgegeben
		/// </summary>
		public bool ExecuteExpression(string expression, string macroTitle)
		{
			// The title is set first so that any callback raised during evaluation carries it; the
			// interpreter is then reset and its boolean result returned.
			this.MacroTitle = macroTitle;
			this._interpreter.Reset();

			return this._interpreter.Run(expression);
		}

		/// <summary>
		/// Ausdruck wird gelöst und es wird Ergebnis zurückgegeben
		/// </summary>
		public string SolveExpression(string expression, string macroTitle)
		{
			this.MacroTitle = macroTitle;
			this._interpreter.Reset();

			return this._interpreter.SolveExpression(expression);
		}

		/// <summary>
		/// Ausdruck wird gelöst und es wird Ergebnis zurückgegeben
		/// </summary>
		public string SolveExpressionKeepLocalVars(string expression, string macroTitle)
		{
			// Same as SolveExpression except that Reset is skipped, so interpreter state from
			// earlier calls is still in place.
			this.MacroTitle = macroTitle;

			return this._interpreter.SolveExpression(expression);
		}

		/// <summary>
		/// Ersetzt alle Platzhalter mit ihren Feldinhalten im übergebenen String
		/// </summary>
		public string ReplacePlaceholders(string expression)
		{
			// Resets the interpreter but leaves MacroTitle unchanged, so callbacks raised while
			// placeholders are resolved carry the previous title.
			this._interpreter.Reset();
			return this._interpreter.ReplacePlaceholders(expression);
		}

		/// <summary>
		/// Ersetzt alle Platzhalter mit ihren Feldinhalten im übergebenen String
		/// </summary>
		public string ReplaceMultiplePlaceholders(string expression, out Enumerations.DataTypeSimple dataType)
		{
			this._interpreter.Reset();
			// dataType is whatever the interpreter reports for the replaced text.
			return this._interpreter.ReplaceMultiplePlaceholders(expression, out dataType);
		}

		#region Actions

		public void SetAdhocFilterSearch(AdHocFilterSearchParameter parameter)
		{
			// A null parameter is ignored rather than added.
			if (this._callback == null || parameter == null)
			{
				return;
			}

			var args = new MacroCallbackArgs(this, CallbackType.SetAdHocFilterSearch, this.MacroTitle);
			// The constructor allocates AdHocFilterSearchParameters for this type, so Add can be
			// called on it directly.
			args.AdHocFilterSearchParameters.Add(parameter);

			this._callback(args);
		}

		public void InsertText(String fieldname, String text)
		{
			// Empty or null text is never sent to the host.
			if (this._callback == null || string.IsNullOrEmpty(text))
			{
				return;
			}

			// This nested initializer fills the parameter object that the constructor already
			// allocated; it does not assign the property. The CallbackType and the initialized
			// property must therefore match, or a NullReferenceException is thrown. Every action
			// below relies on the same rule.
			var args = new MacroCallbackArgs(this, CallbackType.InsertText, this.MacroTitle)
			{
				InsertTextParameters =
				{
					FieldName = fieldname,
					Text = text
				}
			};

			this._callback(args);
		}

		public void SetFieldVisibilityState(bool state, string fieldName)
		{
			if (this._callback == null)
			{
				return;
			}

			var args = new MacroCallbackArgs(this, CallbackType.SetFieldVisibilityState, this.MacroTitle)
			{
				SetFieldVisibilityStateParams =
				{
					State = state,
					FieldName = fieldName
				}
			};

			this._callback(args);
		}

		public void SetFieldActiveState(bool state, string fieldName)
		{
			if (this._callback == null)
			{
				return;
			}

			var args = new MacroCallbackArgs(this, CallbackType.SetFieldActiveState, this.MacroTitle)
			{
				SetFieldActiveStateParams =
				{
					State = state,
					FieldName = fieldName
				}
			};

			this._callback(args);
		}

		public void SetFieldReadOnlyState(bool state, string fieldName)
		{
			if (this._callback == null)
			{
				return;
			}

			var args = new MacroCallbackArgs(this, CallbackType.SetFieldReadOnlyState, this.MacroTitle)
			{
				SetFieldReadOnlyStateParams =
				{
					State = state,
					FieldName = fieldName
				}
			};

			this._callback(args);
		}

		/// <summary>
		/// GetFieldActiveState, GetFieldVisibleState and GetFieldReadOnlyState differ only in their
		/// CallbackType; because they share one parameter object, the host tells them apart by
		/// args.Type.
		/// </summary>
		public bool GetFieldActiveState(string fieldName)
		{
			if (this._callback == null)
			{
				return false;
			}

			// State is preset to false, so a callback that ignores this type yields false, the
			// same result as having no callback.
			var args = new MacroCallbackArgs(this, CallbackType.GetFieldActiveState, this.MacroTitle)
			{
				GetFieldUiStateParams =
				{
					State = false,
					FieldName = fieldName
				}
			};

			this._callback(args);

			return args.GetFieldUiStateParams.State;
		}

		public bool GetFieldVisibleState(string fieldName)
		{
			if (this._callback == null)
			{
				return false;
			}

			var args = new MacroCallbackArgs(this, CallbackType.GetFieldVisibleState, this.MacroTitle)
			{
				GetFieldUiStateParams =
				{
					State = false,
					FieldName = fieldName
				}
			};

			this._callback(args);

			return args.GetFieldUiStateParams.State;
		}

		public bool GetFieldReadOnlyState(string fieldName)
		{
			if (this._callback == null)
			{
				return false;
			}

			var args = new MacroCallbackArgs(this, CallbackType.GetFieldReadOnlyState, this.MacroTitle)
			{
				GetFieldUiStateParams =
					{
						State = false,
						FieldName = fieldName
					}
			};

			this._callback(args);

			return args.GetFieldUiStateParams.State;
		}

		public int GetFieldItemCount(string fieldName)
		{
			if (this._callback == null)
			{
				return 0;
			}

			var args = new MacroCallbackArgs(this, CallbackType.GetFieldItemCount, this.MacroTitle)
			{
				GetFieldItemCountParams =
				{
					FieldName = fieldName
				}
			};

			this._callback(args);

			// Count is not preset, so unless the callback sets it, it keeps whatever value
			// GetFieldItemCountParameters starts with.
			return args.GetFieldItemCountParams.Count;
		}

		/// <summary>
		/// Returns the whole parameter object so the caller can read what the callback filled in;
		/// null means no callback is registered.
		/// </summary>
		public GetDataRefValueParameters GetDataRefValue(string fieldName, string column)
		{
			if (this._callback == null)
			{
				return null;
			}

			var args = new MacroCallbackArgs(this, CallbackType.GetDataRefValue, this.MacroTitle)
			{
				GetDataRefValueParameters =
				{
					FieldName = fieldName,
					Column = column
				}
			};

			this._callback(args);

			return args.GetDataRefValueParameters;
		}

		/// <summary>
		/// Passes the state and function name through unchanged and reads nothing back.
		/// </summary>
		public void HighlightContextMenuButton(bool state, string functionName)
		{
			if (this._callback == null)
			{
				return;
			}

			var args = new MacroCallbackArgs(this, CallbackType.HighlightContextMenuButton, this.MacroTitle)
			{
				HighlightContextMenuButtonParams =
				{
					State = state,
					FunctionName = functionName
				}
			};

			this._callback(args);
		}

		/// <summary>
		/// respectIsDirty is passed to the host unchanged; this handler does not interpret it.
		/// </summary>
		public void SetFieldValueDestination(string value, string fieldName, Enumerations.DataTypeSimple dataType, bool respectIsDirty)
		{
			if (this._callback == null)
			{
				return;
			}

			var args = new MacroCallbackArgs(this, CallbackType.SetFieldValue, this.MacroTitle)
			{
				SetFieldValueParams =
				{
					Value = value,
					FieldName = fieldName,
					DataType = dataType,
					RespectIsDirty = respectIsDirty
				}
			};

			this._callback(args);
		}

		/// <summary>
		/// Uses the same SetFieldValueParams as SetFieldValueDestination but leaves Value and
		/// DataType unset; the SetFieldEmpty type is what tells the host apart from a normal set.
		/// </summary>
		public void SetFieldEmpty(string fieldName, bool respectIsDirty)
		{
			if (this._callback == null)
			{
				return;
			}

			var args = new MacroCallbackArgs(this, CallbackType.SetFieldEmpty, this.MacroTitle)
			{
				SetFieldValueParams =
				{
					FieldName = fieldName,
					RespectIsDirty = respectIsDirty,
				}
			};

			this._callback(args);
		}

		/// <summary>
		/// The field name goes into PropertyName. Null means there is no callback; otherwise the
		/// caller reads the value from the returned object.
		/// </summary>
		public GetFieldValueParameters GetFieldValue(string fieldname)
		{
			if (this._callback == null)
			{
				return null;
			}

			var args = new MacroCallbackArgs(this, CallbackType.GetFieldValue, this.MacroTitle)
			{
				GetFieldValueParams =
				{
					PropertyName = fieldname
				}
			};

			this._callback(args);
			return args.GetFieldValueParams;
		}

		/// <summary>
		/// Passes the current context but, unlike GetMessageFromMetadata, reads no context back.
		/// </summary>
		public void Error(Message message)
		{
			if (this._callback == null)
			{
				return;
			}

			var args = new MacroCallbackArgs(this, CallbackType.Error, this.MacroTitle)
			{
				MessageFieldParameters =
				{
					Message = message,
					Context = _context
				}
			};

			this._callback(args);
		}

		public void ErrorToMessageList(string message, string fieldname, string detailText)
		{
			if (this._callback == null)
			{
				return;
			}

			var args = new MacroCallbackArgs(this, CallbackType.ErrorToMessageList, this.MacroTitle)
			{
				ErrorToMessageListParameters =
				{
					Message = message,
					Fieldname = fieldname,
					DetailText = detailText
				}
			};

			this._callback(args);
		}

		/// <summary>
		/// Same shape as ErrorToMessageList; only the CallbackType differs.
		/// </summary>
		public void InfoToMessageList(string message, string fieldname, string detailText)
		{
			if (this._callback == null)
			{
				return;
			}

			var args = new MacroCallbackArgs(this, CallbackType.InfoToMessageList, this.MacroTitle)
			{
				InfoToMessageListParameters =
				{
					Message = message,
					Fieldname = fieldname,
					DetailText = detailText
				}
			};

			this._callback(args);
		}

		public MessageBoxState MessageField(Message message)
		{
			// A null message counts as aborted without asking the host.
			if (message == null)
			{
				return MessageBoxState.Aborted;
			}

			if (this._callback == null)
			{
				// Testumgebung

				switch (message.DefaultButton)
				{
					case 1:
						return MessageBoxState.Button1;
					case 2:
						return MessageBoxState.Button2;
					case 3:
						return MessageBoxState.Button3;
				}
				return MessageBoxState.Aborted;
			}

			var args = new MacroCallbackArgs(this, CallbackType.MessageField, this.MacroTitle)
			{
				MessageFieldParameters =
				{
					Message = message,
					Context = _context
				}
			};

			this._callback(args);

			// The host writes the user's choice into State on the shared parameter object.
			return args.MessageFieldParameters.State;
		}

		public Message GetMessageFromMetadata(Message message)
		{
			if (this._callback == null)
			{
				return null;
			}

			var args = new MacroCallbackArgs(this, CallbackType.GetMessageFromMetadata, this.MacroTitle)
			{
				MessageFieldParameters =
				{
					Message = message,
					Context = _context
				}
			};

			this._callback(args);

			// A non-null context from the host replaces the handler's context for all later
			// callbacks, while null keeps the current one. The same rule applies after
			// CallMacroDll, OpenSelectionDialog, OpenReport and CallContextMenu.
			if (args.MessageFieldParameters.Context != null)
				this._context = args.MessageFieldParameters.Context;

			// Returns the Message as the host left it, which may be a different object from the
			// one passed in.
			return args.MessageFieldParameters.Message;
		}

		public CallMacroDllParameters CallMacroDll(string dllName, string className, NamedParameters parameters)
		{
			if (this._callback == null)
			{
				return null;
			}

			var args = new MacroCallbackArgs(this, CallbackType.CallMacroDll, this.MacroTitle)
			{
				CallMacroDllParameters =
				{
					DllName = dllName,
					ClassName = className,
					InParameters = parameters,
					Context = _context
				}
			};

			this._callback(args);

			if (args.CallMacroDllParameters.Context != null)
				this._context = args.CallMacroDllParameters.Context;

			return args.CallMacroDllParameters;
		}

		public SelectionDialogParameters OpenSelectionDialog(string partKey, NamedParameters inParameters, bool doNotSaveInputValues)
		{
			if (this._callback == null)
			{
				return null;
			}

			// OutParameters starts as a new, empty collection for the host to fill; InParameters
			// is passed as given.
			var args = new MacroCallbackArgs(this, CallbackType.OpenSelectionDialog, this.MacroTitle)
			{
				SelectionDialogParameters =
				{
					PartKey = partKey,
					InParameters = inParameters,
					OutParameters = new NamedParameters(),
					Context = _context,
                    DoNotSaveInputValues = doNotSaveInputValues
				}
			};

			this._callback(args);

			if (args.SelectionDialogParameters.Context != null)
				this._context = args.SelectionDialogParameters.Context;

			return args.SelectionDialogParameters;
		}

		/// <summary>
		/// suppressSelectionDialog is passed to the host as given; the returned object carries
		/// whatever the host set.
		/// </summary>
		public OpenReportParameters OpenReport(string partKey, NamedParameters inParameters, bool suppressSelectionDialog)
		{
			if (this._callback == null)
			{
				return null;
			}

			var args = new MacroCallbackArgs(this, CallbackType.OpenReport, this.MacroTitle)
			{
				OpenReportParameters =
				{
					PartKey = partKey,
					InParameters = inParameters,
					Context = _context,
					SuppressSelectionDialog = suppressSelectionDialog
				}
			};

			this._callback(args);

			if (args.OpenReportParameters.Context != null)
				this._context = args.OpenReportParameters.Context;

			return args.OpenReportParameters;
		}

		/// <summary>
		/// The returned object is the same one the host received, so any values the host wrote into
		/// it are visible to the caller.
		/// </summary>
		public CallContextMenuParameters CallContextMenu(string functionName, bool skipToDataLevel, NamedParameters parameters)
		{
			if (this._callback == null)
			{
				return null;
			}

			var args = new MacroCallbackArgs(this, CallbackType.CallContextMenu, this.MacroTitle)
			{
				CallContextMenuParameters =
				{
					FunctionName = functionName,
					SkipToDataLevel = skipToDataLevel,
					Parameters = parameters,
					Context = _context
				}
			};

			this._callback(args);

			if (args.CallContextMenuParameters.Context != null)
				this._context = args.CallContextMenuParameters.Context;

			return args.CallContextMenuParameters;
		}

		public SearchDataRecordParameters CallSearchDataRecord(string fullname, string keyFieldname1, string keyFieldname2, string keyFieldname3, string keyFieldvalue1, string keyFieldvalue2, string keyFieldvalue3)
		{
			if (this._callback == null)
			{
				return null;
			}

			// Only whether the second and third key field names are non-empty is passed on. For
			// example, names 'A', 'B' and '' give HasKey2 = true and HasKey3 = false. The key
			// values are passed as given.
			var args = new MacroCallbackArgs(this, CallbackType.SearchDataRecord, this.MacroTitle)
			{
				SearchDataRecordParameters =
				{
					FullName = fullname,
					Key1Value = keyFieldvalue1,
					Key2Value = keyFieldvalue2,
					Key3Value = keyFieldvalue3,
					HasKey2 = !string.IsNullOrEmpty(keyFieldname2),
					HasKey3 = !string.IsNullOrEmpty(keyFieldname3),
					Cancel = false
				}
			};

			this._callback(args);

			return args.SearchDataRecordParameters;
		}

		public SaveDataRecordParameters CallSaveDataRecord(bool showQuestion, short buttons)
		{
			if (this._callback == null)
			{
				return null;
			}

			// Cancel is preset to false, so the caller sees no cancellation unless the host sets
			// it; CallLoadDataRecord does the same.
			var args = new MacroCallbackArgs(this, CallbackType.SaveDataRecord, this.MacroTitle)
			{
				SaveDataRecordParameters =
				{
					Cancel = false,
					ShowQuestion = showQuestion,
					Buttons = buttons
				}
			};

			this._callback(args);

			return args.SaveDataRecordParameters;
		}

		public LoadDataRecordParameters CallLoadDataRecord(string key1Value, string key2Value, string key3Value)
		{
			if (this._callback == null)
			{
				return null;
			}

			var args = new MacroCallbackArgs(this, CallbackType.LoadDataRecord, this.MacroTitle)
			{
				LoadDataRecordParameters =
				{
					Cancel = false,
					Key1Value = key1Value,
					Key2Value = key2Value,
					Key3Value = key3Value
				}
			};

			this._callback(args);

			return args.LoadDataRecordParameters;
		}

		public NamedParameters VbaCall(String vbaCall, NamedParameters parameters)
		{
			if (this._callback == null)
			{
				return null;
			}

			var args = new MacroCallbackArgs(this, CallbackType.VBACall, this.MacroTitle)
			{
				VbaCallParameters =
				{
					VbaCall = vbaCall,
					Parameters = parameters
				}
			};

			this._callback(args);

			// Only Result is returned; null means either that there is no callback or that the
			// host set no result.
			return args.VbaCallParameters.Result;
		}

		/// <summary>
		/// Writes local variables as one element per variable under a MacroTempVars root; for
		/// example, Total = "5" becomes
		/// &lt;MacroTempVars&gt;&lt;Total&gt;5&lt;/Total&gt;&lt;/MacroTempVars&gt;. Variable names
		/// become element names, so a name that is not a valid XML name makes CreateElement throw.
		/// With no variables the result is the empty root element.
		/// </summary>
		public string GetTempVarsAsXMLString()
		{
			var xmlDocument = new XmlDocument();
			var childElement = xmlDocument.CreateElement("MacroTempVars");
			xmlDocument.AppendChild(childElement);
			if (this._interpreter != null && this._interpreter._localVars.Count > 0)
			{
				foreach (var keyValuePair in this.LocalVars)
				{
					var varElement = xmlDocument.CreateElement(keyValuePair.Key);
					varElement.InnerText = keyValuePair.Value;
					childElement.AppendChild(varElement);
				}
			}
			return xmlDocument.InnerXml;
		}

		/// <summary>
		/// Replaces all local variables with the children of a MacroTempVars root, the reverse of
		/// GetTempVarsAsXMLString. Null or empty input, or a first node with a different name,
		/// leaves the variables untouched. An XML declaration before the root counts as that first
		/// node, so such input is ignored. Malformed XML makes LoadXml throw before anything
		/// changes.
		/// </summary>
		public void SetTempVarsFromXMLString(string XMLString)
		{
			if (string.IsNullOrEmpty(XMLString) == false)
			{
				// With XmlResolver null, external resources referenced by the input are not
				// resolved while it loads.
				var xmlDocument = new XmlDocument { XmlResolver = null };
				xmlDocument.LoadXml(XMLString);

				if (xmlDocument.ChildNodes.Count > 0 && xmlDocument.ChildNodes[0].Name == "MacroTempVars" && this._interpreter != null && this._interpreter._localVars != null)
				{
					// The variables are cleared before the children are added, so a repeated
					// element name makes Add throw after the old variables are already gone.
					this._interpreter._localVars.Clear();

					foreach (XmlNode node in xmlDocument.ChildNodes[0])
					{
						// Each child node is stored under its node name with its InnerText, which
						// for a child with nested elements is their joined text.
						this._interpreter._localVars.Add(node.Name, node.InnerText);
					}
				}
			}
		}

		/// <summary>
		/// Hands the typed variables straight from the interpreter, separate from the string-based
		/// XML round trip.
		/// </summary>
		public Dictionary<string, object> GetTempVarsTyped()
		{
			return this._interpreter.GetTempVarsTyped();
		}

		public void SetTempVarsTyped(Dictionary<string, object> tempVars)
		{
			this._interpreter.SetTempVarsTyped(tempVars);
		}

		public void RefreshList()
		{
			if (this._callback == null)
			{
				return;
			}

			// RefreshList has no case in the MacroCallbackArgs constructor, so the host receives
			// only Type and MacroTitle.
			var args = new MacroCallbackArgs(this, CallbackType.RefreshList, this.MacroTitle);

			this._callback(args);
		}

		/// <summary>
		/// The field name is the only input, and nothing is read back.
		/// </summary>
		public void RefreshDataReference(string fieldName)
		{
			if (this._callback == null)
			{
				return;
			}

			var args = new MacroCallbackArgs(this, CallbackType.RefreshDataReference, this.MacroTitle)
			{
				RefreshDataReferenceParameters =
				{
					FieldName = fieldName
				}
			};

			this._callback(args);
		}

		/// <summary>
		/// Passes up to two key and matchcode pairs for the field as given; nothing is read back.
		/// </summary>
		public void AddRecentListEntry(string fieldName, string key1, string matchcode1, string key2, string matchcode2)
		{
			if (this._callback == null)
			{
				return;
			}

			var args = new MacroCallbackArgs(this, CallbackType.AddRecentListEntry, this.MacroTitle)
			{
				AddRecentListEntryParameters =
				{
					FieldName = fieldName,
					Key1 = key1,
					Matchcode1 = matchcode1,
					Key2 = key2,
					Matchcode2 = matchcode2
				}
			};

			this._callback(args);
		}

		#endregion

		#region Eigenschaften

		/// <summary>
		/// Copied into every MacroCallbackArgs; ExecuteMacros, ExecuteExpression and both
		/// SolveExpression methods set it.
		/// </summary>
		public string MacroTitle { get; set; }

		public bool IsRunningOnServer { get; set; }

		public bool IsRecordInsert { get; set; }

		public bool IsFromField { get; set; }

		public bool IsToField { get; set; }

		/// <summary>
		/// Returns the interpreter's own dictionary rather than a copy, so changes made through
		/// this property change the interpreter's variables directly.
		/// </summary>
		public Dictionary<string, string> LocalVars
		{
			get
			{
				return this._interpreter._localVars;
			}
		}

		/// <summary>
		/// Read-only from outside; it changes only when a callback hands back a non-null context.
		/// </summary>
		public ApplicationContext Context
		{
			get
			{
				return this._context;
			}
		}

		public MacroCallback Callback
		{
			get
			{
				return _callback;
			}
		}

		#endregion
	}
}
