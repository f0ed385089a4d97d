/*
 * Translates texts into a target language. Each language's dictionary is cached in memory, loaded
 * from the ELBELORDictionary table. A text that is not cached is first looked up, and on a miss
 * the QueryTranslation event asks subscribers for it. The answer is then saved to the database and
 * to the cache. The language code "D" passes text through unchanged. A multi-user notification on
 * "Sprache" blanks the current language, so the next call reloads the dictionary.
 * SplittReportTranslationString separately pulls the plain text parts out of a report string that
 * mixes text with braced parts.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;
using System.Text;
using Renlarex.Core.Tools;
using Renlarex.MultiUser.OfficeLine;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Shared;
using Renlarex.Settings;
using Renlarex.Settings.OfficeLine;
using AppResources = Renlarex.OfficeLine.Engine.Properties.Resources;

namespace Renlarex.OfficeLine.Engine
{
	public class TranslationService
	{

		/// <summary>
		/// Removes the spaces around a text and puts the same number back around its translation.
		/// For example, "  Name " gives StrippedExpression "Name" with 2 left and 1 right, and
		/// GetFormatted("Nom") returns "  Nom ".
		/// </summary>
		class ExpressionFormatter
		{
			private readonly string _strippedExpression;
			private readonly int _spacesLeft;
			private readonly int _spacesRight;

			public ExpressionFormatter(string toStrip)
			{
				// The counts are computed only when a space sits at either end. Otherwise both
				// stay 0, so GetFormatted adds nothing.
				if (toStrip.StartsWith(" ", StringComparison.Ordinal) || toStrip.EndsWith(" ", StringComparison.Ordinal))
				{
					_spacesLeft = toStrip.Length - toStrip.TrimStart(' ').Length;
					_spacesRight = toStrip.Length - toStrip.TrimEnd(' ').Length;
					_strippedExpression = toStrip.Trim();
				}
				else
				{
					_strippedExpression = toStrip;
				}
			}

			public string StrippedExpression
			{
				get
				{
					return _strippedExpression;
				}
			}

			public string GetFormatted(string toFormat)
			{
				var result = new StringBuilder();
				result.Append(new string(' ', _spacesLeft));
				result.Append(toFormat);
				result.Append(new string(' ', _spacesRight));
				return result.ToString();
			}
		}


		public TranslationService(
			MainDevice mainDevice, GlobalDevice globalDevice, IMultiUserContext multiUserContext
			)
		{
			_globalDevice = globalDevice;
			_mainDevice = mainDevice;
			_multiUserContext = multiUserContext;

			_dictionary = new StringDictionary();
			_dictionaryNames = new StringDictionary();
			_templates = new StringCollection();
			SetNotification();
		}

		#region Implementation

		private readonly GlobalDevice _globalDevice;
		private readonly MainDevice _mainDevice;
		private readonly IMultiUserContext _multiUserContext;

		private readonly StringDictionary _dictionary;
		private readonly StringDictionary _dictionaryNames;
		private readonly StringCollection _templates;
		private String _currentLanguage;
		private String _notificationKey;
		#endregion

		#region Translation

		/// <summary>
		/// Cache lookups use the text without its outer spaces, so "Name" and " Name " share one
		/// entry. On a miss with doRequest false, the stripped text comes back without its original
		/// spaces.
		/// </summary>
		public string GetTranslation(string language, string toTranslate, bool doRequest, int maxInputLength)
		{
			if (StringHelper.EqualsIgnCase(language, "D"))
			{
				return toTranslate;
			}

			// Query is given InternalReset as its callback. When that runs, _currentLanguage
			// becomes empty and the check below reloads the dictionary.
			NotificationHandler.Current.Query(_notificationKey, InternalReset);
			if (string.IsNullOrEmpty(_currentLanguage) || !StringHelper.EqualsIgnCase(_currentLanguage, language))
			{
				LoadDictionary(language);
			}

			var expressionFormatter = new ExpressionFormatter(toTranslate);
			toTranslate = expressionFormatter.StrippedExpression;

			// StringDictionary keys ignore case, so "name" finds an entry stored as "Name".
			if (_dictionary.ContainsKey(toTranslate))
			{
				string translation = expressionFormatter.GetFormatted(_dictionary[toTranslate]);

				// A maxInputLength of 0 or less means no limit. The length checked includes the
				// restored spaces: " Nom " has length 5 and already exceeds a limit of 4.
				if ((maxInputLength > 0) && (translation.Length > maxInputLength))
				{
					translation = translation.Left(maxInputLength);
				}

				return translation;
			}

			if (!doRequest)
			{
				return toTranslate;
			}

			var dontSave = false;
			// The private overload returns the source text and sets dontSave when no usable answer
			// came back. That result goes back without its spaces and is not cached, so the next
			// call asks again.
			var result = GetTranslation(language, toTranslate, maxInputLength, out dontSave); // ruft "OnQueryTranslation" auf

			// Vorlagen ggf. nicht in die Datenbank speichern
			if (dontSave) return result;

			// The result can be empty here, after the ASP-mode or template path, and it is saved
			// empty. The cache below stores the source text instead.
			AppendToDictionary(toTranslate, result, language); // In der DB abspeichern

			result = (string.IsNullOrEmpty(result) ? toTranslate : result);
			// Add cannot collide, because ContainsKey was false above for this key.
			_dictionary.Add(toTranslate, result);

			return expressionFormatter.GetFormatted(result);
		}

		public string GetTranslation(string language, string toTranslate, bool doRequest)
		{
			return GetTranslation(language, toTranslate, doRequest, 0);
		}

		public string GetTranslation(string language, string toTranslate)
		{
			return GetTranslation(language, toTranslate, true, 0);
		}

		/// <summary>
		/// Returns empty without raising the event when ASPMode is not Default or the language is
		/// in _templates. An empty answer with IgnoreEmptyTranslation set adds the language to
		/// _templates, so every later miss for it skips the event. An empty answer without that
		/// flag returns the source text with dontSave set.
		/// </summary>
		private string GetTranslation(string language, string toTranslate, int maxInputLaength, out bool dontSave)
		{
			dontSave = false;

			if (ConfigurationService.CommonSettings.ASPMode != ASPModes.Default)
			{
				return string.Empty;
			}
			// no template found
			if (_templates.Contains(language))
			{
				return string.Empty;
			}

			string translation;
			bool ignoreEmptyTranslation;
			OnQueryTranslation(toTranslate, GetDictionaryName(language), maxInputLaength, out translation, out ignoreEmptyTranslation);
			if (string.IsNullOrEmpty(translation))
			{
				if (ignoreEmptyTranslation)
				{
					_templates.Add(language);
				}
				else
				{
					translation = toTranslate;
					dontSave = true;
				}
			}
			return translation;
		}

		public event EventHandler<QueryTranslationEventArgs> QueryTranslation;
		/// <summary>
		/// With no subscriber, the result is an empty translation and false. GetTranslation then
		/// takes the dontSave path and returns the source text.
		/// </summary>
		protected void OnQueryTranslation(
			string toTranslate, string toDictionary, int maxInputLaength, out string translation, out bool ignoreEmptyTranslation
			)
		{
			if (QueryTranslation != null)
			{
				var e = new QueryTranslationEventArgs(toTranslate, toDictionary, maxInputLaength);
				QueryTranslation(this, e);
				translation = e.Translation;
				ignoreEmptyTranslation = e.IgnoreEmptyTranslation;
			}
			else
			{
				translation = string.Empty;
				ignoreEmptyTranslation = false;
			}
		}

		#endregion

		#region Implementation

		/// <summary>
		/// Names are cached per language and never cleared by InternalReset. The name is read from
		/// KHKGruppen rows with Mandant 0, Typ 2 and Gruppe equal to the language.
		/// </summary>
		private string GetDictionaryName(string language)
		{
			if (_dictionaryNames.ContainsKey(language))
			{
				return _dictionaryNames[language];
			}

			var filter = string.Format(_mainDevice.QueryParameterFormatter, "Mandant=0 AND Typ=2 AND Gruppe={0}", language);

			var dictionaryName = _mainDevice.Lookup.GetString("Bezeichnung", "KHKGruppen", filter, language);
			_dictionaryNames.Add(language, dictionaryName);
			return dictionaryName;
		}

		/// <summary>
		/// Replaces the whole cache with one language's rows, and a NULL Translation maps the
		/// expression to itself. StringDictionary.Add throws on a key already present ignoring
		/// case, so expressions must be unique ignoring case within a language.
		/// </summary>
		private void LoadDictionary(string language)
		{
			_dictionary.Clear();

			var command = _globalDevice.GenericConnection.CreateSqlStringCommand();
			command.CommandText = "SELECT Expression, Translation FROM ELBELORDictionary WHERE Language=@Language";

			command.AppendInParameter("Language", typeof(string), language);

			using (var reader = command.ExecuteReader())
			{
				while (reader.Read())
				{
					var expression = reader.GetString(0);
					var translation = reader.IsDBNull(1) ? expression : reader.GetString(1);
					_dictionary.Add(expression, translation);
				}
			}
			_currentLanguage = language;
		}

		/// <summary>
		/// The result of TrySave is not checked, and saving skips the privilege check.
		/// </summary>
		private void AppendToDictionary(string toTranslate, string translation, string language)
		{
			var item = _globalDevice.Entities.Dictionary.Create(language, toTranslate);
			item.Translation = translation;
			item.TrySave(EntitySaveOptions.NoPrivilegeCheck);
		}

		#endregion

		#region Cache

		private void SetNotification()
		{
			_notificationKey = NotificationHandler.Current.Subscribe(_multiUserContext, "Sprache");
		}

		private void InternalReset()
		{
			_currentLanguage = string.Empty;
		}

		#endregion

		/// <summary>
		/// Collects the trimmed text outside braces, one entry per run of text. The braces and
		/// their content are dropped, and empty runs are skipped. For example, "a {x} b" gives
		/// ["a", "b"]. Null or empty input gives an empty list, and input without "{" comes back
		/// whole and untrimmed.
		/// </summary>
		public List<string> SplittReportTranslationString(string toTranslate)
		{
			var result = new List<string>();
			var buffer = string.Empty;
			var character = string.Empty;
			var outsideBraces = true;


			if (String.IsNullOrEmpty(toTranslate))
			{
				return result;
			}


			if (toTranslate.Left(1) == "{" && toTranslate.Right(1) == "}")
			{
				return result;
			}

			if (!toTranslate.Contains("{"))
			{
				result.Add(toTranslate);
				return result;
			}

			// String analysieren
			for (var i = 0; i < toTranslate.Length; i++)
			{
				character = toTranslate.Substring(i, 1);

				// A "{" closes the current text run. The "}" check comes after the append, so the
				// closing brace itself is never added to the buffer.
				if (character == "{")
				{
					outsideBraces = false;
					if (!string.IsNullOrEmpty(buffer.Trim()))
					{
						result.Add(buffer.Trim());
						buffer = string.Empty;
					}
				}

				if (outsideBraces)
				{
					buffer += character;

				}

				if (character == "}")
				{
					outsideBraces = true;
				}

			}

			if (!string.IsNullOrEmpty(buffer.Trim()))
			{
				result.Add(buffer.Trim());
			}


			return result;
		}
	}
}
