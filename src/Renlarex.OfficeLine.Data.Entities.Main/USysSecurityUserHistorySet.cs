/*
 * Loads user-history rows into a typed set through an IEntityAdapter. Both convenience overloads
 * build a QueryParameterList holding only the snapshot flag and pass it to the overload that calls
 * adapter.Fetch.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Collection of historical users, for all companies.
		/// </summary>
		[Serializable]
		public class USysSecurityUserHistorySet : EntitySet<USysSecurityUserHistoryItem>
		{
			public USysSecurityUserHistorySet()
			{
			}

			public override Type EntityType
			{
				get { return typeof(USysSecurityUserHistoryItem); }
			}

			public static USysSecurityUserHistorySet Fetch(IEntityAdapter adapter)
			{
				return Fetch(adapter, false);
			}

			/// <summary>
			/// Adds no clause parameter here, so no UserName or other filter is applied by this
			/// overload.
			/// </summary>
			public static USysSecurityUserHistorySet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				return Fetch(adapter, queryParameters);
			}

			public static USysSecurityUserHistorySet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<USysSecurityUserHistorySet>(parameters);
			}
		}
}
