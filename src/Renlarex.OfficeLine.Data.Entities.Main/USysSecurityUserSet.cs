/*
 * Loads users into a typed set through an IEntityAdapter. The convenience overloads set only the
 * snapshot flag, defaulting to false, and end in the overload that forwards the parameter list to
 * adapter.Fetch.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Collection of users.
		/// </summary>
		[Serializable]
		public class USysSecurityUserSet : EntitySet<USysSecurityUserItem>
		{
			public USysSecurityUserSet()
			{
			}

			public override Type EntityType
			{
				get { return typeof(USysSecurityUserItem); }
			}

			public static USysSecurityUserSet Fetch(IEntityAdapter adapter)
			{
				return Fetch(adapter, false);
			}

			/// <summary>
			/// With no clause parameter, no user filter is added by this overload.
			/// </summary>
			public static USysSecurityUserSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				return Fetch(adapter, queryParameters);
			}

			public static USysSecurityUserSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<USysSecurityUserSet>(parameters);
			}
		}
}
