/*
 * A collection of TempAnlagenspiegelItem records with static loaders that run through an
 * IEntityAdapter. The Fetch overloads chain down to the QueryParameterList version. FindItem looks
 * up an entry in the set itself by the item's four key fields, using FindFirst.
 */
using System;
using Renlarex.Core.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class TempAnlagenspiegelSet : EntitySet<TempAnlagenspiegelItem>
	{
		#region constructors
		
		public TempAnlagenspiegelSet(): base() { }
		#endregion
		#region operations
		public override Type EntityType
		{
			get
			{
				return typeof(Renlarex.OfficeLine.Data.Entities.Main.TempAnlagenspiegelItem);
			}
		}
		#endregion
		#region specific operations
		
		public static TempAnlagenspiegelSet Fetch(IEntityAdapter adapter)
		{
			return TempAnlagenspiegelSet.Fetch(adapter, false);
		}
		
		/// <summary>
		/// Adds no clause parameters, so the query carries only the UncommittedSnapshot flag and
		/// nothing narrows it by key.
		/// </summary>
		public static TempAnlagenspiegelSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			return TempAnlagenspiegelSet.Fetch(adapter, queryParameters);
		}
		
		public static TempAnlagenspiegelSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempAnlagenspiegelSet>(parameters);
		}
		
		/// <summary>
		/// Builds one equality predicate for each of the four key fields, using
		/// TempAnlagenspiegelItem's field ID constants so the names match the stored fields. It
		/// returns whatever FindFirst matches.
		/// </summary>
		public TempAnlagenspiegelItem FindItem(string kto, string anlage, short jahr, int connID)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection properties = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			properties.AddEquals(TempAnlagenspiegelItem.KtoFieldID, kto);
			properties.AddEquals(TempAnlagenspiegelItem.AnlageFieldID, anlage);
			properties.AddEquals(TempAnlagenspiegelItem.JahrFieldID, jahr);
			properties.AddEquals(TempAnlagenspiegelItem.ConnIDFieldID, connID);
			return this.FindFirst(properties);
		}
		#endregion
	}
}
