/*
 * Loads permission rows through an entity adapter into a typed set. The parameterless overload
 * reads committed data only. The bool overload adds no clause, so it returns all rows. Both end in
 * the general overload, which passes the parameter list to the adapter.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Collection of permissions.
		/// </summary>
		[Serializable]
		public class USysSecurityPermissionsSet : EntitySet<USysSecurityPermissionsItem>
		{
			public USysSecurityPermissionsSet()
			{
			}

			public override Type EntityType
			{
				get { return typeof(USysSecurityPermissionsItem); }
			}

			public static USysSecurityPermissionsSet Fetch(IEntityAdapter adapter)
			{
				return Fetch(adapter, false);
			}

			public static USysSecurityPermissionsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				return Fetch(adapter, queryParameters);
			}

			public static USysSecurityPermissionsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<USysSecurityPermissionsSet>(parameters);
			}
		}
}
