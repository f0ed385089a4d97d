/*
 * Loads the rows of the USysDoubletsNumbers table as a typed set of USysDoubletsNumbersItem
 * entries and finds one row by its n column. The two shorter Fetch overloads build a
 * QueryParameterList that carries only the uncommitted-snapshot flag, which is false unless
 * passed, and hand it to the adapter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Diese Klasse repräsentiert die Datenzeilen aus 
	/// der Tabelle "USysDoubletsNumbers".
	/// </summary>
	[Serializable()]
	public class USysDoubletsNumbersSet : EntitySet<USysDoubletsNumbersItem>
	{
		public             USysDoubletsNumbersSet()
		{
		}

		public override Type EntityType
		{
			get 
			{
				return typeof(USysDoubletsNumbersItem);
			}
		}
		
		public static USysDoubletsNumbersSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		public static USysDoubletsNumbersSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		public static USysDoubletsNumbersSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All three overloads end here, so the adapter alone decides how the parameters are
			// applied.
			return adapter.Fetch<USysDoubletsNumbersSet>(parameters);
		}

		public USysDoubletsNumbersItem FindItem(System.Int16 n)
		{
			return FindFirst("n", n);
		}
	}


}
