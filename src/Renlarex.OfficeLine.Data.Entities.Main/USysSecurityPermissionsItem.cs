using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// One permission, keyed by its name.
		/// </summary>
		[Serializable]
		public class USysSecurityPermissionsItem : EntityItem
		{
			public const string PermissionNameFieldID = "PermissionName";
			public const string DescriptionFieldID = "Description";
			public const string PermissionGroupFieldID = "PermissionGroup";
			public const string TypeFieldID = "Type";
			public const string TimestampFieldID = "Timestamp";

			/// <summary>
			///		Initializes a new USysSecurityPermissionsItem instance.
			/// </summary>
			public USysSecurityPermissionsItem()
			{
			}

			/// <summary>
			///		Initializes a new USysSecurityPermissionsItem instance with its key.
			/// </summary>
			public USysSecurityPermissionsItem(System.String permissionName)
			{
				this.PermissionName = permissionName;
			}

			public System.String PermissionName
			{
				get { return this.GetString(PermissionNameFieldID); }
				set { this[PermissionNameFieldID] = value; }
			}
			public System.String Description
			{
				get { return this.GetNullableString(DescriptionFieldID); }
				set { this[DescriptionFieldID] = value; }
			}
			public System.String PermissionGroup
			{
				get { return this.GetNullableString(PermissionGroupFieldID); }
				set { this[PermissionGroupFieldID] = value; }
			}
			public System.Nullable<System.Int16> Type
			{
				get { return this.GetNullableInt16(TypeFieldID); }
				set { this[TypeFieldID] = value; }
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
				get { return typeof(USysSecurityPermissionsItem); }
			}

			/// <summary>
			/// Creates a <see cref="USysSecurityPermissionsItem"></see> with its key; it is not stored here.
			/// </summary>
			public static USysSecurityPermissionsItem Create(IEntityAdapter adapter, System.String permissionName)
			{
				USysSecurityPermissionsItem result = new USysSecurityPermissionsItem(permissionName);
				result.Adapter = adapter;
				return result;
			}

			#region Fetch
			/// <summary>
			/// Fetches the <see cref="USysSecurityPermissionsItem"></see> with the given key, committed data only.
			/// </summary>
			public static USysSecurityPermissionsItem Fetch(IEntityAdapter adapter, System.String permissionName)
			{
				return Fetch(adapter, permissionName, false);
			}

			/// <summary>
			/// Fetches the <see cref="USysSecurityPermissionsItem"></see> with the given key.
			/// </summary>
			public static USysSecurityPermissionsItem Fetch(IEntityAdapter adapter, System.String permissionName, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				queryParameters.AddClauseParameter(USysSecurityPermissionsItem.PermissionNameFieldID, permissionName);
				return USysSecurityPermissionsItem.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Fetches a <see cref="USysSecurityPermissionsItem"></see> using a specific <see cref="QueryParameterList"/>.
			/// </summary>
			public static USysSecurityPermissionsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<USysSecurityPermissionsItem>(parameters);
			}
			#endregion Fetch

			#region Delete
			/// <summary>
			/// Deletes the <see cref="USysSecurityPermissionsItem"></see> with the given key.
			/// </summary>
			/// <returns>true if the deletion was successful; otherwise false.</returns>
			public static bool Delete(IEntityAdapter adapter, System.String permissionName)
			{
				USysSecurityPermissionsItem tempItem = new USysSecurityPermissionsItem(permissionName);
				return adapter.TryDelete(tempItem).IsSucceeded;
			}
			#endregion Delete
		}
}
