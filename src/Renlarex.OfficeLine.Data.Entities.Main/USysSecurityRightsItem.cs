using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// The rights one user or group holds on one option of a permission.
		/// </summary>
		[Serializable]
		public class USysSecurityRightsItem : EntityItem
		{
			public const string PermissionNameFieldID = "PermissionName";
			public const string OptionNameFieldID = "OptionName";
			public const string UserTypeFieldID = "UserType";
			public const string UserNameFieldID = "UserName";
			public const string UserRightsFieldID = "UserRights";
			public const string TimestampFieldID = "Timestamp";

			/// <summary>
			///		Initializes a new USysSecurityRightsItem instance.
			/// </summary>
			public USysSecurityRightsItem()
			{
			}

			/// <summary>
			///		Initializes a new USysSecurityRightsItem instance with its key.
			/// </summary>
			public USysSecurityRightsItem(System.String permissionName, System.String optionName, System.Int16 userType, System.String userName)
			{
				this.PermissionName = permissionName;
				this.OptionName = optionName;
				this.UserType = userType;
				this.UserName = userName;
			}

			public System.String PermissionName
			{
				get { return this.GetString(PermissionNameFieldID); }
				set { this[PermissionNameFieldID] = value; }
			}
			public System.String OptionName
			{
				get { return this.GetString(OptionNameFieldID); }
				set { this[OptionNameFieldID] = value; }
			}
			public System.Int16 UserType
			{
				get { return this.GetInt16(UserTypeFieldID); }
				set { this[UserTypeFieldID] = value; }
			}
			public System.String UserName
			{
				get { return this.GetString(UserNameFieldID); }
				set { this[UserNameFieldID] = value; }
			}
			public System.Nullable<System.Int16> UserRights
			{
				get { return this.GetNullableInt16(UserRightsFieldID); }
				set { this[UserRightsFieldID] = value; }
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
				get { return typeof(USysSecurityRightsItem); }
			}

			/// <summary>
			/// Creates a <see cref="USysSecurityRightsItem"></see> with its key; it is not stored here.
			/// </summary>
			public static USysSecurityRightsItem Create(IEntityAdapter adapter, System.String permissionName, System.String optionName, System.Int16 userType, System.String userName)
			{
				USysSecurityRightsItem result = new USysSecurityRightsItem(permissionName, optionName, userType, userName);
				result.Adapter = adapter;
				return result;
			}

			#region Fetch
			/// <summary>
			/// Fetches the <see cref="USysSecurityRightsItem"></see> with the given key, committed data only.
			/// </summary>
			public static USysSecurityRightsItem Fetch(IEntityAdapter adapter, System.String permissionName, System.String optionName, System.Int16 userType, System.String userName)
			{
				return Fetch(adapter, permissionName, optionName, userType, userName, false);
			}

			/// <summary>
			/// Fetches the <see cref="USysSecurityRightsItem"></see> with the given key.
			/// </summary>
			public static USysSecurityRightsItem Fetch(IEntityAdapter adapter, System.String permissionName, System.String optionName, System.Int16 userType, System.String userName, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				queryParameters.AddClauseParameter(USysSecurityRightsItem.PermissionNameFieldID, permissionName);
				queryParameters.AddClauseParameter(USysSecurityRightsItem.OptionNameFieldID, optionName);
				queryParameters.AddClauseParameter(USysSecurityRightsItem.UserTypeFieldID, userType);
				queryParameters.AddClauseParameter(USysSecurityRightsItem.UserNameFieldID, userName);
				return USysSecurityRightsItem.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Fetches a <see cref="USysSecurityRightsItem"></see> using a specific <see cref="QueryParameterList"/>.
			/// </summary>
			public static USysSecurityRightsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<USysSecurityRightsItem>(parameters);
			}
			#endregion Fetch

			#region Delete
			/// <summary>
			/// Deletes the <see cref="USysSecurityRightsItem"></see> with the given key.
			/// </summary>
			/// <returns>true if the deletion was successful; otherwise false.</returns>
			public static bool Delete(IEntityAdapter adapter, System.String permissionName, System.String optionName, System.Int16 userType, System.String userName)
			{
				USysSecurityRightsItem tempItem = new USysSecurityRightsItem(permissionName, optionName, userType, userName);
				return adapter.TryDelete(tempItem).IsSucceeded;
			}
			#endregion Delete
		}
}
