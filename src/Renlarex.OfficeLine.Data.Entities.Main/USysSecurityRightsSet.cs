/*
 * Loads rights rows into a typed set through an IEntityAdapter. Each Fetch overload either builds
 * a QueryParameterList or receives one, and all of them end in the overload that passes it to
 * adapter.Fetch. The shorter overloads only fill in defaults: uncommittedSnapshot is false unless
 * the caller gives it.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Collection of rights rows.
		/// </summary>
		[Serializable]
		public class USysSecurityRightsSet : EntitySet<USysSecurityRightsItem>
		{
			public USysSecurityRightsSet()
			{
			}

			public override Type EntityType
			{
				get { return typeof(USysSecurityRightsItem); }
			}

			public static USysSecurityRightsSet Fetch(IEntityAdapter adapter)
			{
				return Fetch(adapter, false);
			}

			public static USysSecurityRightsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				return Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Filters on both PermissionName and OptionName by taking the column names from the
			/// field-ID constants on USysSecurityRightsItem, so renaming those constants also
			/// changes the columns queried.
			/// </summary>
			public static USysSecurityRightsSet Fetch(IEntityAdapter adapter, System.String permissionName, System.String optionName, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				queryParameters.AddClauseParameter(USysSecurityRightsItem.PermissionNameFieldID, permissionName);
				queryParameters.AddClauseParameter(USysSecurityRightsItem.OptionNameFieldID, optionName);
				return Fetch(adapter, queryParameters);
			}

			public static USysSecurityRightsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<USysSecurityRightsSet>(parameters);
			}
		}
}
