/*
 * Carries a text, the ToDictionary value and a maximum input length to a handler and returns the
 * answer in Translation, which stays null if no handler sets it. IgnoreEmptyTranslation starts
 * false; a handler may set it alongside Translation.
 */
namespace Renlarex.OfficeLine.Engine
{
	using System;
	using Renlarex.Core.Tools;

    public class QueryTranslationEventArgs : EventArgs
	{
		private string _toTranslate;
		private string _toDictionary;
		private string _translation;
		private int _maxInputLength;
        private bool _ignoreEmptyTranslation;

		public QueryTranslationEventArgs(string toTranslate, string toDictionary, int maxInputLength)
		{
			this._toTranslate = toTranslate;
			this._toDictionary = toDictionary;
			this._maxInputLength = maxInputLength;
		}

		public string ToTranslate
		{
			get { return this._toTranslate; }
		}

		public string ToDictionary
		{
			get { return this._toDictionary; }
		}

		public int MaxInputLength
		{
			get { return this._maxInputLength; }
		}

		public string Translation
		{
			get { return this._translation; }
			set { this._translation = value; }
		}
	
        public bool IgnoreEmptyTranslation
        {
            get { return this._ignoreEmptyTranslation; }
            set { this._ignoreEmptyTranslation = value; }
        }
    }
}
