using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// One rule of a permission, keyed by permission and rule name.
		/// </summary>
		[Serializable]
		public class USysSecurityRulesItem : EntityItem
		{
			public const string PermissionNameFieldID = "PermissionName";
			public const string RuleNameFieldID = "RuleName";
			public const string DescriptionFieldID = "Description";
			public const string ParameterDescFieldID = "ParameterDesc";
			public const string ParameterTypeFieldID = "ParameterType";
			public const string TimestampFieldID = "Timestamp";

			/// <summary>
			///		Initializes a new USysSecurityRulesItem instance.
			/// </summary>
			public USysSecurityRulesItem()
			{
			}

			/// <summary>
			///		Initializes a new USysSecurityRulesItem instance with its key.
			/// </summary>
			public USysSecurityRulesItem(System.String permissionName, System.String ruleName)
			{
				this.PermissionName = permissionName;
				this.RuleName = ruleName;
			}

			public System.String PermissionName
			{
				get { return this.GetString(PermissionNameFieldID); }
				set { this[PermissionNameFieldID] = value; }
			}
			public System.String RuleName
			{
				get { return this.GetString(RuleNameFieldID); }
				set { this[RuleNameFieldID] = value; }
			}
			public System.String Description
			{
				get { return this.GetNullableString(DescriptionFieldID); }
				set { this[DescriptionFieldID] = value; }
			}
			public System.String ParameterDesc
			{
				get { return this.GetNullableString(ParameterDescFieldID); }
				set { this[ParameterDescFieldID] = value; }
			}
			public System.Nullable<System.Int16> ParameterType
			{
				get { return this.GetNullableInt16(ParameterTypeFieldID); }
				set { this[ParameterTypeFieldID] = value; }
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
				get { return typeof(USysSecurityRulesItem); }
			}

			/// <summary>
			/// Creates a <see cref="USysSecurityRulesItem"></see> with its key; it is not stored here.
			/// </summary>
			public static USysSecurityRulesItem Create(IEntityAdapter adapter, System.String permissionName, System.String ruleName)
			{
				USysSecurityRulesItem result = new USysSecurityRulesItem(permissionName, ruleName);
				result.Adapter = adapter;
				return result;
			}

			#region Fetch
			/// <summary>
			/// Fetches the <see cref="USysSecurityRulesItem"></see> with the given key, committed data only.
			/// </summary>
			public static USysSecurityRulesItem Fetch(IEntityAdapter adapter, System.String permissionName, System.String ruleName)
			{
				return Fetch(adapter, permissionName, ruleName, false);
			}

			/// <summary>
			/// Fetches the <see cref="USysSecurityRulesItem"></see> with the given key.
			/// </summary>
			public static USysSecurityRulesItem Fetch(IEntityAdapter adapter, System.String permissionName, System.String ruleName, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				queryParameters.AddClauseParameter(USysSecurityRulesItem.PermissionNameFieldID, permissionName);
				queryParameters.AddClauseParameter(USysSecurityRulesItem.RuleNameFieldID, ruleName);
				return USysSecurityRulesItem.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Fetches a <see cref="USysSecurityRulesItem"></see> using a specific <see cref="QueryParameterList"/>.
			/// </summary>
			public static USysSecurityRulesItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<USysSecurityRulesItem>(parameters);
			}
			#endregion Fetch

			#region Delete
			/// <summary>
			/// Deletes the <see cref="USysSecurityRulesItem"></see> with the given key.
			/// </summary>
			/// <returns>true if the deletion was successful; otherwise false.</returns>
			public static bool Delete(IEntityAdapter adapter, System.String permissionName, System.String ruleName)
			{
				USysSecurityRulesItem tempItem = new USysSecurityRulesItem(permissionName, ruleName);
				return adapter.TryDelete(tempItem).IsSucceeded;
			}
			#endregion Delete
		}
}
