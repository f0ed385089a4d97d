/*
 * Loads and searches sets of dialog configuration records. Every Fetch here except the raw
 * QueryParameterList overload requires a mandant and adds it as a Mandant clause, so loading
 * across mandants needs caller-built parameters. FindItem matches the TAN and Mandant pair that
 * USysDialogConfigItem uses as its key.
 */
#pragma warning disable 1591

using System;
using System.Security.Permissions;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class USysDialogConfigSet: EntitySet<USysDialogConfigItem>
	{
		public USysDialogConfigSet(): base()
		{
		}

		public override Type EntityType
		{
			get { return typeof(Renlarex.OfficeLine.Data.Entities.Main.USysDialogConfigItem); }
		}	
		
		/// <summary>
		/// Wype³nia zestaw danymi zgodnymi z podanymi parametrami.
		/// </summary>
		public static USysDialogConfigSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static USysDialogConfigSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// For example, Fetch(adapter, 2) sends one clause, Mandant = 2, with
			// UncommittedSnapshot left false.
			parameters.AddClauseParameter(@"Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		
		public static USysDialogConfigSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDialogConfigSet>(parameters);
		}

		public USysDialogConfigItem FindItem(int tAN, short mandant)
		{
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals(@"TAN", tAN);
			properties.AddEquals(@"Mandant", mandant);
			return FindFirst(properties);
		}
	} // USysDialogConfigSet
} //Namespace

#pragma warning restore 1591
