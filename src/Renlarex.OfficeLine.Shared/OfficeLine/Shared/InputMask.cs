/*
 * Validates and normalizes keyed input against a parameter expression that holds a mask, allowed
 * prefixes (Presets), alternative prefixes (Shortcuts) and lower and upper bounds. The prefix
 * lists are split on semicolons once, at construction. Format then strips a matching preset, or
 * replaces a matching shortcut with the first preset. It formats the remainder with
 * StringHelper.Format under the mask and checks the bounds. Separate input-token lists, read from
 * a second expression, serve CheckInputToken.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Shared
{
	public class InputMask
	{
		/// <summary>
		/// _presets holds the split list, and _presets[0] is the default prefix that a matching
		/// shortcut expands to in Format.
		/// </summary>
		private string _presetsString;
		private string _presetsInputTokenString;
		private List<string> _presets;
		private List<string> _presetsInputToken;

		private string _shortcutsString;
		private string _shortcutsInputTokenString;
		private List<string> _shortcuts;
		private List<string> _shortCutsInputToken;

		private string _expression;
		private string _mask;
		private string _lwb;
		private string _upb;
		private bool _hasValues;

		private string _presetNewEntry;
		private bool _useAutoPreset;

		public InputMask(string expression)
		{
			this.ParseExpression(expression);
		}

		/// <summary>
		/// Input tokens are parsed first through a nested InputMask, of which only the Presets and
		/// Shortcuts strings are kept; without a token expression both token lists stay null.
		/// </summary>
		public InputMask(string expression, string inputTokensExpression)
		{
			ParseInputTokens(inputTokensExpression);
			ParseExpression(expression);
		}

		protected void ParseExpression(string expression)
		{
			this._expression = expression;

			this._mask = Expression.GetParameter(expression, "Mask");

			this._presetsString = Expression.GetParameter(expression, "Presets");
			this._presets = CreateStringCollectionFromString(_presetsString);

			this._shortcutsString = Expression.GetParameter(expression, "Shortcuts");
			this._shortcuts = CreateStringCollectionFromString(_shortcutsString);

			this._lwb = Expression.GetParameter(expression, "Lwb");
			this._upb = Expression.GetParameter(expression, "Upb");

			this._presetNewEntry = Expression.GetParameter(expression, "PresetNewEntry");
			// PresetNewEntry is kept with exactly one trailing asterisk added when missing, e.g.
			// DE becomes DE*.
			if (!_presetNewEntry.EndsWith("*"))
				{
				this._presetNewEntry = _presetNewEntry + "*";
				}

			// If InputMask contains the parameter UseAutoPreset, use the value to set _useAutoPreset
			// Else set UseAutoPreset to true (maintain previous handling)
			if (expression.Contains("UseAutoPreset"))
				{
				this._useAutoPreset = Expression.GetParameter(expression, "UseAutoPreset").ToBoolean();
				}
			else
				{
				this._useAutoPreset = true;
				}

			// Only mask, presets, shortcuts and bounds count here; an expression with just
			// PresetNewEntry or UseAutoPreset makes Format pass input through unchanged.
			this._hasValues = _mask.Length + _presetsString.Length + _shortcutsString.Length + _lwb.Length + _upb.Length > 0;
			}

		private void ParseInputTokens(string inputTokensExpression)
		{
			if (!string.IsNullOrEmpty(inputTokensExpression))
			{
				InputMask itInputMask = new InputMask(inputTokensExpression);
				this._presetsInputTokenString = itInputMask.Presets;
				this._presetsInputToken = CreateStringCollectionFromString(_presetsInputTokenString);

				this._shortcutsInputTokenString = itInputMask.Shortcuts;
				this._shortCutsInputToken = CreateStringCollectionFromString(_shortcutsInputTokenString);
			}
		}

		/// <summary>
		/// True when value equals an input-token preset or shortcut, ignoring case; a shortcut hit
		/// also rewrites value to the first input-token preset.
		/// </summary>
		public bool CheckInputToken(ref string value)
		{
			bool result = false;

			if (_presetsInputToken != null && _presetsInputToken.Contains(value, StringComparison.OrdinalIgnoreCase))
			{
				result = true;
			}
			else if (_shortCutsInputToken != null && _shortCutsInputToken.Contains(value, StringComparison.OrdinalIgnoreCase))
			{
				result = true;
				value = _presetsInputToken[0];
			}

			return result;
		}

		/// <summary>
		/// Whole-value membership test ignoring case, unlike Format and GetPresetLength, which
		/// match prefixes.
		/// </summary>
		public bool IsValidPrefix(string prefix)
		{
			bool result = false;

			if (_presets != null && _presets.Contains(prefix, StringComparison.OrdinalIgnoreCase))
			{
				result = true;
			}
			else if (_shortcuts != null && _shortcuts.Contains(prefix, StringComparison.OrdinalIgnoreCase))
			{
				result = true;
			}

			return result;
		}

		/// <summary>
		/// Never returns null; StringSplitOptions.None keeps empty entries, so DE; yields DE and an
		/// empty string.
		/// </summary>
		private List<string> CreateStringCollectionFromString(string value)
		{
			List<string> collection = new List<string>();

			if (!string.IsNullOrEmpty(value))
			{
				collection.AddRange(value.Split(new string[] { ";" }, StringSplitOptions.None));
			}

			return collection;
		}

		public string Format(string expression, bool isPartial, out bool isValid)
		{
			return this.Format(expression, isPartial, true, out isValid);
		}

		public string Format(string expression, bool isPartial, bool checkBounds, out bool isValid)
		{
			if(string.IsNullOrEmpty(expression))
			{
				isValid = true;
				return string.Empty;
			}

			if (_hasValues)
			{
				isValid = false;
			}
			else
			{
				isValid = true;
				return expression;
			}

			string result = string.Empty;
			string numberCode = string.Empty;

			// No ID in preset is an automatic match
			if (_presets.Count == 0)
			{
				result = expression;
				isValid = true;
			}
			else
			{
				// The first preset in list order that starts the input wins, not the longest; an
				// empty preset entry matches everything and strips nothing.
				for (int i = 0; i < _presets.Count; i++)
				{
					numberCode = _presets[i];
					if (expression.StartsWith(numberCode, StringComparison.OrdinalIgnoreCase))
					{
						// Number prefix has a match, strip it away
						result = expression.Substring(_presets[i].Length);
						isValid = true;

						break;
					}
				}
			}

			if (!isValid) // Check alternative presets
			{
				int lastCompareLength = 0;
				// Because the loop breaks on the first hit and lastCompareLength starts at 0, this
				// takes the first non-empty matching shortcut; _presets is non-empty here, since
				// an empty list already set isValid. Example: presets DE;AT, shortcut D, input
				// d123 gives DE plus the formatted 123.
				for (int i = 0; i < _shortcuts.Count; i++)
				{
					if (expression.StartsWith(_shortcuts[i], StringComparison.OrdinalIgnoreCase) && _shortcuts[i].Length > lastCompareLength)
					{
						// Number is valid because preset has a match, expand it to the default preset
						numberCode = _presets[0];
						lastCompareLength = _shortcuts[i].Length;
						result = expression.Substring(lastCompareLength);
						isValid = true;
						break;
					}
				}
			}

			if (isValid) // A valid preset was found
			{
				// Format number part, regarding the mask
				result = numberCode + StringHelper.Format(result, _mask, (isPartial) && !string.IsNullOrEmpty(_mask), out isValid);
				// Bounds are skipped for partial input and compared ordinally, ignoring case,
				// against the full result including its prefix, so DE9 counts as above DE100.
				if (checkBounds)
				{
					isValid = isValid && ((string.IsNullOrEmpty(_lwb)) || isPartial || (string.Compare(result, _lwb, StringComparison.OrdinalIgnoreCase) >= 0))
										&& ((string.IsNullOrEmpty(_upb)) || isPartial || (string.Compare(result, _upb, StringComparison.OrdinalIgnoreCase) <= 0));
				}

				return result;
			}
			else
			{
				// No preset or shortcut matched, so the input comes back unchanged with isValid
				// still false.
				return expression;
			}
		}

		/// <summary>
		/// Length of the first preset that starts key, ignoring case, e.g. 2 for DE123 with preset
		/// DE; 0 for an empty key or no match.
		/// </summary>
		public short GetPresetLength(string key)
		{
			if (string.IsNullOrEmpty(key))
			{
				return 0;
			}

			foreach (string match in _presets)
			{
				if (key.StartsWith(match, StringComparison.OrdinalIgnoreCase))
				{
					return (short)match.Length;
				}
			}

			return 0;
		}

		public string ExpressionString
		{
			get { return this._expression; }
		}

		public string Mask
		{
			get { return this._mask; }
		}

		public string Presets
		{
			get { return this._presetsString; }
		}

		public string PresetNewEntry
		{
			get { return this._presetNewEntry; }
		}
		
		public bool UseAutoPreset
		{
			get { return this._useAutoPreset; }
		}

		public string PresetsInputToken
		{
			get { return this._presetsInputTokenString; }
		}

		public string Shortcuts
		{
			get { return this._shortcutsString; }
		}

		public string ShortcutsInputToken
		{
			get { return this._shortcutsInputTokenString; }
		}

		public string Upperbound
		{
			get { return this._upb; }
		}

		public string Lowerbound
		{
			get { return this._lwb; }
		}

	}
}
