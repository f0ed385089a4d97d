/*
 * Holds a collection of TempPrintZuschlagItem entities loaded through an IEntityAdapter and lets
 * callers pick one out by four key values. The three Fetch overloads narrow step by step into a
 * single adapter call. FindItem takes no adapter, so it searches only the items this set already
 * holds.
 */
using System;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class TempPrintZuschlagSet : EntitySet<TempPrintZuschlagItem>
	{
		public TempPrintZuschlagSet()
		{
		}

		public override Type EntityType
		{
			get
			{
				return typeof(TempPrintZuschlagItem);
			}
		}

		#region Fetch
		/// <summary>
		/// Shortcut for a committed read: forwards false for uncommittedSnapshot and adds no clause
		/// parameters, so no filter is applied here.
		/// </summary>
		public static TempPrintZuschlagSet Fetch(IEntityAdapter adapter)
		{
			return TempPrintZuschlagSet.Fetch(adapter, false);
		}

		public static TempPrintZuschlagSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return TempPrintZuschlagSet.Fetch(adapter, parameters);
		}

		public static TempPrintZuschlagSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintZuschlagSet>(parameters);
		}
		#endregion


		/// <summary>
		/// All four values must match at once, because each AddEquals adds another condition to the
		/// same collection; if FindFirst yields null, the cast passes it through as null.
		/// </summary>
		public TempPrintZuschlagItem FindItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("ConnID", connID);
			predicates.AddEquals("ID", iD);
			predicates.AddEquals("InfodruckId", infodruckId);
			predicates.AddEquals("InfodruckDatum", infodruckDatum);
			return (TempPrintZuschlagItem)base.FindFirst(predicates);
		}
	}
}
