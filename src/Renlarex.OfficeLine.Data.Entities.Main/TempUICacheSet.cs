/*
 * Holds UI cache entries as an EntitySet that is loaded through an IEntityAdapter. Unlike the
 * other sets, its convenience Fetch overloads always filter on one Mandant value. FindItem then
 * looks up a single entry among the loaded ones by Mandant, Wert and Art.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	[Serializable]
	public class TempUICacheSet : EntitySet<TempUICacheItem>
	{
		
		public TempUICacheSet()
		{}

		#region Properties setters/getters + HasProp + GetValue/SetValue methods

		#region TEntity Methods

		/// <summary>
		/// Gets the type of this EntitySetItem.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempUICacheItem); }
		}
		#endregion
		#endregion
		
		public static TempUICacheSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Passes false, so the default load never requests an uncommitted snapshot.
			return Fetch(adapter, mandant, false);
		}

		public static TempUICacheSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" equals TempUICacheItem.MandantFieldID, but a change to that
			// constant would not be picked up here.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static TempUICacheSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempUICacheSet>(parameters);
		}

		public TempUICacheItem FindItem(short mandant, string wert, string art)
		{
			// Matches all three values among loaded entries only. The Mandant predicate still
			// matters for sets loaded through the QueryParameterList overload, which may hold
			// several Mandant values.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(TempUICacheItem.MandantFieldID, mandant);
			predicates.AddEquals(TempUICacheItem.WertFieldID, wert);
			predicates.AddEquals(TempUICacheItem.ArtFieldID, art);
			return base.FindFirst(predicates);

		}

	}
}
