/*
 * Loads permission rules into a typed set through an IEntityAdapter. The parameterless,
 * snapshot-only and permission-filtered overloads each build a QueryParameterList and pass it to
 * the overload that calls adapter.Fetch. If the caller does not ask for an uncommitted snapshot,
 * committed data is read.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Collection of permission rules.
		/// </summary>
		[Serializable]
		public class USysSecurityRulesSet : EntitySet<USysSecurityRulesItem>
		{
			public USysSecurityRulesSet()
			{
			}

			public override Type EntityType
			{
				get { return typeof(USysSecurityRulesItem); }
			}

			public static USysSecurityRulesSet Fetch(IEntityAdapter adapter)
			{
				return Fetch(adapter, false);
			}

			/// <summary>
			/// Adds no clause parameter, so the query carries only the snapshot flag and applies no
			/// row filter of its own.
			/// </summary>
			public static USysSecurityRulesSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				return Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Only PermissionName goes into the clause, although a rule item is keyed by
			/// PermissionName and RuleName, so every rule stored under that permission can come
			/// back.
			/// </summary>
			public static USysSecurityRulesSet Fetch(IEntityAdapter adapter, System.String permissionName, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				queryParameters.AddClauseParameter(USysSecurityRulesItem.PermissionNameFieldID, permissionName);
				return Fetch(adapter, queryParameters);
			}

			public static USysSecurityRulesSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<USysSecurityRulesSet>(parameters);
			}
		}
}
