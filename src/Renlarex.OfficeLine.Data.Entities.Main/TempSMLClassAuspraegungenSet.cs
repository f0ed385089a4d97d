/*
 * Holds a collection of class characteristic rows as an EntitySet that is loaded through an
 * IEntityAdapter. FindItem then searches the loaded items in memory. The two parameterless Fetch
 * overloads add no clauses, so only a caller-built QueryParameterList can narrow what is loaded.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	[Serializable]
	public class TempSMLClassAuspraegungenSet : EntitySet<TempSMLClassAuspraegungenItem>
	{
		
		public TempSMLClassAuspraegungenSet()
		{}

		#region Properties setters/getters + HasProp + GetValue/SetValue methods

		#region TEntity Methods

		/// <summary>
		/// Gets the type of this EntitySetItem.
		/// </summary>
		public override Type EntityType
		{
			// Reports the item type rather than the set type, matching the EntitySet type
			// argument.
			get { return typeof(TempSMLClassAuspraegungenItem); }
		}
		#endregion
		#endregion
		
		public static TempSMLClassAuspraegungenSet Fetch(IEntityAdapter adapter)
		{
			// Passes false, so the default load never asks for an uncommitted snapshot.
			return Fetch(adapter, false);
		}

		public static TempSMLClassAuspraegungenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		public static TempSMLClassAuspraegungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempSMLClassAuspraegungenSet>(parameters);
		}


		public TempSMLClassAuspraegungenItem FindItem(int connId, string classValue, string zuordnung, int auspraegungId, string merkmal)
		{
			// Builds equality predicates on the same five values the item class Fetch queries on.
			// It searches only the items already in this set and makes no adapter call.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(TempSMLClassAuspraegungenItem.ConnIdFieldID, connId);
			predicates.AddEquals(TempSMLClassAuspraegungenItem.ClassValueFieldID, classValue);
			predicates.AddEquals(TempSMLClassAuspraegungenItem.ZuordnungFieldID, zuordnung);
			predicates.AddEquals(TempSMLClassAuspraegungenItem.AuspraegungIdFieldID, auspraegungId);
			predicates.AddEquals(TempSMLClassAuspraegungenItem.MerkmalFieldID, merkmal);
			return base.FindFirst(predicates);
		}
	}
}
