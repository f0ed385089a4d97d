using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// One user, keyed by user name.
		/// </summary>
		[Serializable]
		public class USysSecurityUserItem : EntityItem
		{
			public const string UserNameFieldID = "UserName";
			public const string DisplayNameFieldID = "DisplayName";
			public const string DescriptionFieldID = "Description";
			public const string EMailFieldID = "EMail";
			public const string SmtpUserFieldID = "SmtpUser";
			public const string SmtpAccessFieldID = "SmtpAccess";
			public const string UsePasswordPolicyFieldID = "UsePasswordPolicy";
			public const string DBNameFieldID = "DBName";
			public const string TimestampFieldID = "Timestamp";

			/// <summary>
			///		Initializes a new USysSecurityUserItem instance.
			/// </summary>
			public USysSecurityUserItem()
			{
			}

			/// <summary>
			///		Initializes a new USysSecurityUserItem instance with its key.
			/// </summary>
			public USysSecurityUserItem(System.String userName)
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
			public System.String Description
			{
				get { return this.GetNullableString(DescriptionFieldID); }
				set { this[DescriptionFieldID] = value; }
			}
			public System.String EMail
			{
				get { return this.GetNullableString(EMailFieldID); }
				set { this[EMailFieldID] = value; }
			}
			public System.String SmtpUser
			{
				get { return this.GetNullableString(SmtpUserFieldID); }
				set { this[SmtpUserFieldID] = value; }
			}
			public System.String SmtpAccess
			{
				get { return this.GetNullableString(SmtpAccessFieldID); }
				set { this[SmtpAccessFieldID] = value; }
			}
			public bool UsePasswordPolicy
			{
				get { return this.GetInt16(UsePasswordPolicyFieldID) != 0; }
				// Flags are stored as -1 for true and 0 for false.
				set { this[UsePasswordPolicyFieldID] = value ? (System.Int16)(-1) : (System.Int16)0; }
			}
			public System.String DBName
			{
				get { return this.GetNullableString(DBNameFieldID); }
				set { this[DBNameFieldID] = value; }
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
				get { return typeof(USysSecurityUserItem); }
			}

			/// <summary>
			/// Creates a <see cref="USysSecurityUserItem"></see> with its key; it is not stored here.
			/// </summary>
			public static USysSecurityUserItem Create(IEntityAdapter adapter, System.String userName)
			{
				USysSecurityUserItem result = new USysSecurityUserItem(userName);
				result.Adapter = adapter;
				return result;
			}

			#region Fetch
			/// <summary>
			/// Fetches the <see cref="USysSecurityUserItem"></see> with the given key, committed data only.
			/// </summary>
			public static USysSecurityUserItem Fetch(IEntityAdapter adapter, System.String userName)
			{
				return Fetch(adapter, userName, false);
			}

			/// <summary>
			/// Fetches the <see cref="USysSecurityUserItem"></see> with the given key.
			/// </summary>
			public static USysSecurityUserItem Fetch(IEntityAdapter adapter, System.String userName, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				queryParameters.AddClauseParameter(USysSecurityUserItem.UserNameFieldID, userName);
				return USysSecurityUserItem.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Fetches a <see cref="USysSecurityUserItem"></see> using a specific <see cref="QueryParameterList"/>.
			/// </summary>
			public static USysSecurityUserItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<USysSecurityUserItem>(parameters);
			}
			#endregion Fetch

			#region Delete
			/// <summary>
			/// Deletes the <see cref="USysSecurityUserItem"></see> with the given key.
			/// </summary>
			/// <returns>true if the deletion was successful; otherwise false.</returns>
			public static bool Delete(IEntityAdapter adapter, System.String userName)
			{
				USysSecurityUserItem tempItem = new USysSecurityUserItem(userName);
				return adapter.TryDelete(tempItem).IsSucceeded;
			}
			#endregion Delete
		}
}
