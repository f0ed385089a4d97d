/*
 * Input for the delete-from-cache call. Besides the inherited PartnerId, PackageId and Name, it
 * holds an InputValue string and the two int keys KeyForFormattingKey and KeyForInputTokens, each
 * stored under its property name.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable()]
	public class DataClassDeleteFromCacheIn : DataClassRequestBase
	{
		#region Construction

		public DataClassDeleteFromCacheIn() { }
		public DataClassDeleteFromCacheIn(IDataContainerElement container) : base(container) { }
		#endregion

		#region Properties
		public string InputValue
		{
			get { return GetValue<string>("InputValue"); }
			set { this["InputValue"] = value; }
		}

		/// <summary>
		/// Both key values below are typed int, so only numbers can be stored through these
		/// setters.
		/// </summary>
		public int KeyForFormattingKey
		{
			get { return GetValue<int>("KeyForFormattingKey"); }
			set { this["KeyForFormattingKey"] = value; }
		}

		public int KeyForInputTokens
		{
			get { return GetValue<int>("KeyForInputTokens"); }
			set { this["KeyForInputTokens"] = value; }
		}
		#endregion
	}
}
