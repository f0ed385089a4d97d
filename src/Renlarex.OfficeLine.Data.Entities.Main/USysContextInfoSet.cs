/*
 * Loads and searches sets of context info records, whose key is the ContextInfo byte array alone.
 * The Fetch overloads add no clause, only the snapshot flag, and end in adapter.Fetch.
 */
#pragma warning disable 1591

using System;
using System.Security.Permissions;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class USysContextInfoSet: EntitySet<USysContextInfoItem>
	{
		public USysContextInfoSet(): base()
		{
		}

		public override Type EntityType
		{
			get { return typeof(Renlarex.OfficeLine.Data.Entities.Main.USysContextInfoItem); }
		}	
		
		/// <summary>
		/// Wype³nia zestaw danymi zgodnymi z podanymi parametrami.
		/// </summary>
		public static USysContextInfoSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		public static USysContextInfoSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		
		public static USysContextInfoSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysContextInfoSet>(parameters);
		}

		public USysContextInfoItem FindItem(byte[] contextInfo)
		{
			// A single column name and value go straight to FindFirst; the byte array is passed as
			// is, so how arrays are compared is left to FindFirst.
			return FindFirst(@"ContextInfo", contextInfo);
		}
	} // USysContextInfoSet
} //Namespace

#pragma warning restore 1591
