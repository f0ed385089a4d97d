using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// A user name that was once in use, with its display name.
		/// </summary>
		[Serializable]
		public class USysSecurityUserHistoryItem : EntityItem
		{
			public const string UserNameFieldID = "UserName";
			public const string DisplayNameFieldID = "DisplayName";
			public const string TimestampFieldID = "Timestamp";

			/// <summary>
			///		Initializes a new USysSecurityUserHistoryItem instance.
			/// </summary>
			public USysSecurityUserHistoryItem()
			{
			}

			/// <summary>
			///		Initializes a new USysSecurityUserHistoryItem instance with its key.
			/// </summary>
			public USysSecurityUserHistoryItem(System.String userName)
			{
				this.UserName = userName;
			}

			public System.String UserName
			{
				get { return this.GetString(UserNameFieldID); }
				set { this[UserNameFieldID] = value; }
			}
			public System.String DisplayName
			{
				get { return this.GetNullableString(DisplayNameFieldID); }
				set { this[DisplayNameFieldID] = value; }
			}
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.Byte[] Timestamp
			{
				get { return this.GetBytes(TimestampFieldID); }
				set { this[TimestampFieldID] = value; }
			}

			public override Type EntityType
			{
				get { return typeof(USysSecurityUserHistoryItem); }
			}

			/// <summary>
			/// Creates a <see cref="USysSecurityUserHistoryItem"></see> with its key; it is not stored here.
			/// </summary>
			public static USysSecurityUserHistoryItem Create(IEntityAdapter adapter, System.String userName)
			{
				USysSecurityUserHistoryItem result = new USysSecurityUserHistoryItem(userName);
				result.Adapter = adapter;
				return result;
			}

			#region Fetch
			/// <summary>
			/// Fetches the <see cref="USysSecurityUserHistoryItem"></see> with the given key, committed data only.
			/// </summary>
			public static USysSecurityUserHistoryItem Fetch(IEntityAdapter adapter, System.String userName)
			{
				return Fetch(adapter, userName, false);
			}

			/// <summary>
			/// Fetches the <see cref="USysSecurityUserHistoryItem"></see> with the given key.
			/// </summary>
			public static USysSecurityUserHistoryItem Fetch(IEntityAdapter adapter, System.String userName, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				queryParameters.AddClauseParameter(USysSecurityUserHistoryItem.UserNameFieldID, userName);
				return USysSecurityUserHistoryItem.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Fetches a <see cref="USysSecurityUserHistoryItem"></see> using a specific <see cref="QueryParameterList"/>.
			/// </summary>
			public static USysSecurityUserHistoryItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<USysSecurityUserHistoryItem>(parameters);
			}
			#endregion Fetch

			#region Delete
			/// <summary>
			/// Deletes the <see cref="USysSecurityUserHistoryItem"></see> with the given key.
			/// </summary>
			/// <returns>true if the deletion was successful; otherwise false.</returns>
			public static bool Delete(IEntityAdapter adapter, System.String userName)
			{
				USysSecurityUserHistoryItem tempItem = new USysSecurityUserHistoryItem(userName);
				return adapter.TryDelete(tempItem).IsSucceeded;
			}
			#endregion Delete
		}
}
