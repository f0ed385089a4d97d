/*
 * Parses a parameter expression into a mask, semicolon-separated presets and shortcuts, bounds and
 * new-entry settings, then formats user input against them. Format looks for a preset that
 * prefixes the input, else the longest shortcut, which it replaces with the first preset; it
 * strips a trailing wildcard, formats the rest through the mask and checks the result against the
 * bounds. A second token expression, parsed through a nested InputMask, feeds CheckInputToken.
 * Only the expression constructors call ParseExpression, and GetPresetLength needs it to have run,
 * since the preset list is null before that.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Core.Tools;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class InputMask : PackageBase
    {
        #region Members

        /// <summary>
        /// True when the mask, presets, shortcuts or either bound is non-empty; PresetNewEntry and
        /// UseAutoPreset do not count, and while false Format returns input unchanged.
        /// </summary>
        bool _hasValues;
        List<string> _presets;
        List<string> _presetsInputToken;
        List<string> _shortcuts;
        List<string> _shortCutsInputToken;

        #endregion

        #region Constructor

        public InputMask()
        { }

        public InputMask(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        { }

        public InputMask(IDataContainerElement container)
            : base(container)
        {
        }

        public InputMask(string expression)
        {
            Expression = expression;

            ParseExpression();
        }

        /// <summary>
        /// The main expression is parsed first; the token expression only supplies the preset and
        /// shortcut token lists.
        /// </summary>
        public InputMask(string expression, string expressionInputTokens)
        {
            Expression = expression;

            ParseExpression();

            ExpressionInputTokens = expressionInputTokens;

            ParseInputTokens();
        }

        #endregion

        #region Properties

        public string Mask
        {
            get { return GetValue<string>("Mask"); }
            set { this["Mask"] = value; }
        }

        public string Expression
        {
            get { return GetValue<string>("Expression"); }
            set { this["Expression"] = value; }
        }

        public string ExpressionInputTokens
        {
            get { return GetValue<string>("ExpressionInputTokens"); }
            set { this["ExpressionInputTokens"] = value; }
        }

        public string Presets
        {
            get { return GetValue<string>("Presets"); }
            set { this["Presets"] = value; }
        }

        public string PresetNewEntry
        {
            get { return GetValue<string>("PresetNewEntry"); }
            set { this["PresetNewEntry"] = value; }
        }

        public bool UseAutoPreset
        {
            get { return GetValue<bool>("UseAutoPreset"); }
            set { this["UseAutoPreset"] = value; }
        }

        public string PresetsInputToken
        {
            get { return GetValue<string>("PresetsInputToken"); }
            set { this["PresetsInputToken"] = value; }
        }

        public string Shortcuts
        {
            get { return GetValue<string>("Shortcuts"); }
            set { this["Shortcuts"] = value; }
        }

        public string ShortcutsInputToken
        {
            get { return GetValue<string>("ShortcutsInputToken"); }
            set { this["ShortcutsInputToken"] = value; }
        }

        public string UpperBound
        {
            get { return GetValue<string>("UpperBound"); }
            set { this["UpperBound"] = value; }
        }

        public string LowerBound
        {
            get { return GetValue<string>("LowerBound"); }
            set { this["LowerBound"] = value; }
        }

        #endregion

        #region Methods

        public override string ToString()
        {
            return string.Format("InputMask: Mask={0}", Mask);
        }

        /// <summary>
        /// Length and EndsWith are called on the results, so each GetParameter call must return a
        /// non-null string.
        /// </summary>
        public void ParseExpression()
        {
            //mask
            Mask = Expression.GetParameter("Mask");

            //presets
            _presets = new List<string>();
            Presets = Expression.GetParameter("Presets");

            _presets = CreateStringCollectionFromString(Presets);

            _shortcuts = new List<string>();
            Shortcuts = Expression.GetParameter("Shortcuts");

            _shortcuts = CreateStringCollectionFromString(Shortcuts);

            //bounds
            LowerBound = Expression.GetParameter("Lwb");
            UpperBound = Expression.GetParameter("Upb");

            //new entry preset
            PresetNewEntry = Expression.GetParameter("PresetNewEntry");
            //auto present fix with asterix
            if (!PresetNewEntry.EndsWith("*"))
            {
                // Ensures a trailing asterisk, e.g. AB becomes AB*, and an empty value becomes *.
                PresetNewEntry += "*";
            }

            //default for auto present (this overrules the empty UseAutoPreset case)
            if (Expression.Contains("UseAutoPreset"))
            {
                // The presence check is a plain substring test on the whole expression, so the
                // value is parsed only if the word appears anywhere; otherwise UseAutoPreset is
                // true.
                UseAutoPreset = Expression.GetParameter("UseAutoPreset").ToBoolean();
            }
            else
            {
                UseAutoPreset = true;
            }

            // Sum of the five lengths, so any single non-empty part is enough, e.g. only an upper
            // bound of Z makes it true.
            _hasValues = Mask.Length + Presets.Length + Shortcuts.Length + LowerBound.Length + UpperBound.Length > 0;
        }

        private void ParseInputTokens()
        {
            if (!string.IsNullOrEmpty(ExpressionInputTokens))
            {
                // The nested mask parses the token expression with the same parameter names, so
                // its Presets and Shortcuts become the token lists here.
                var inputMask = new InputMask(ExpressionInputTokens);

                PresetsInputToken = inputMask.Presets;
                _presetsInputToken = CreateStringCollectionFromString(PresetsInputToken);

                ShortcutsInputToken = inputMask.Shortcuts;
                _shortCutsInputToken = CreateStringCollectionFromString(ShortcutsInputToken);
            }
        }

        /// <summary>
        /// A match on a preset token returns true and leaves value as it is; a match on a shortcut
        /// token returns true and replaces value with the first preset token, e.g. with preset
        /// tokens A;B and shortcut token x, input X becomes A.
        /// </summary>
        public bool CheckInputToken(ref string value)
        {
            var retVal = false;

            if (_presetsInputToken != null &&  _presetsInputToken.Contains(value, StringComparison.OrdinalIgnoreCase))
            {
                retVal = true;
            }
            else if (_shortCutsInputToken != null && _shortCutsInputToken.Contains(value, StringComparison.OrdinalIgnoreCase))
            {
                retVal = true;
                value = _presetsInputToken[0];
            }

            return retVal;
        }

        private List<string> CreateStringCollectionFromString(string value)
        {
            var retVal = new List<string>();
            if (!string.IsNullOrEmpty(value))
            {
                // Empty entries are kept, e.g. A;;B gives A, an empty entry and B; an empty preset
                // then prefixes every input in Format and GetPresetLength.
                retVal.AddRange(value.Split(new[] { ";" }, StringSplitOptions.None));
            }

            return retVal;
        }

        /// <summary>
        /// Returns the formatted text and sets isValid; empty input is valid and yields an empty
        /// string, and with no parsed content the input comes back unchanged and valid.
        /// </summary>
        public string Format(string value, bool isPartial, out bool isValid)
        {
            if (string.IsNullOrEmpty(value))
            {
                isValid = true;
                return string.Empty;
            }

            if (!_hasValues)
            {
                // ohne zusätzliche Inhalte
                isValid = true;
                return value;
            }

            isValid = false;
            var maskValue = string.Empty;
            var preset = string.Empty;

            // Without presets the whole input goes to the mask and is valid, so the shortcut
            // search, which reads the first preset, is only reached when presets exist.
            if (_presets.Count == 0)
            {
                maskValue = value;
                isValid = true;
            }
            else
            {
                //which preset fits?
                for (var i = 0; i < _presets.Count; i++)
                {
                    // The first preset in list order that prefixes the input wins, not the
                    // longest, e.g. with presets AB;A the input ABC12 keeps C12 for the mask.
                    preset = _presets[i];
                    if (value.StartsWith(preset, StringComparison.OrdinalIgnoreCase))
                    {
                        maskValue = value.Substring(_presets[i].Length);
                        isValid = true;
                        break;
                    }
                }
            }

            if (!isValid)
            {
                //which shortcut fits?
                //in this case the longest match fits the input
                var lastShortcutLength = 0;
                for (var i = 0; i < _shortcuts.Count; i++)
                {
                    if (value.StartsWith(_shortcuts[i], StringComparison.OrdinalIgnoreCase))
                    {
                        // Only a longer match replaces an earlier one, so with shortcuts x;xy the
                        // input xy12 uses xy and keeps 12, prefixed later by the first preset.
                        if (_shortcuts[i].Length > lastShortcutLength)
                        {
                            preset = _presets[0];
                            lastShortcutLength = _shortcuts[i].Length;
                            maskValue = value.Substring(lastShortcutLength);
                            isValid = true;
                        }
                    }
                }
            }

            // remove the wildcard from the input
            if (maskValue.Length > 0)
            {
                // Only one trailing * or % is removed, e.g. 12* becomes 12.
                if (maskValue.EndsWith("*") || maskValue.EndsWith("%"))
                {
                    maskValue = maskValue.Remove(maskValue.Length - 1);
                }
            }

            // The preset is prepended as written in the list, not as typed, so input ab12 with
            // preset AB starts with AB; partial formatting is requested only when a mask exists.
            if (isValid)
            {
                //parse rest according the mask
                maskValue = preset + StringHelper.Format(maskValue, Mask, isPartial && !string.IsNullOrEmpty(Mask), out isValid);

                // Bounds are compared ordinal and case-insensitive against the whole result
                // including the preset and are skipped for partial input, e.g. a lower bound AB10
                // rejects AB05.
                if (isValid)
                {
                    // check if the input value is inside the bounds
                    isValid = (string.IsNullOrEmpty(LowerBound) || isPartial || string.Compare(maskValue, LowerBound, StringComparison.OrdinalIgnoreCase) >= 0)
                           && (string.IsNullOrEmpty(UpperBound) || isPartial || string.Compare(maskValue, UpperBound, StringComparison.OrdinalIgnoreCase) <= 0);
                }

                // The formatted text is returned even when the mask or bound check has made it
                // invalid; unmatched input is returned unchanged with isValid false.
                return maskValue;
            }

            // no match - return the input unchanged
            return value;

        }

        /// <summary>
        /// Returns the length of the first preset that prefixes the value, ignoring case, or 0 when
        /// none matches or the value is empty.
        /// </summary>
        public short GetPresetLength(string value)
        {
            if (string.IsNullOrEmpty(value))
            {
                return 0;
            }

            foreach (var item in _presets)
            {
                if (value.StartsWith(item, StringComparison.OrdinalIgnoreCase))
                {
                    return (short)item.Length;
                }
            }
            return 0;
        }

        #endregion
    }
}
