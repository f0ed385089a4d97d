/*
 * Holds a collection of USysXMLDataExchangeItem. Static Fetch overloads load it through an
 * IEntityAdapter, and FindItem looks up an entry by the two-part key among the items already in
 * the set.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	[Serializable]
	public class USysXMLDataExchangeSet : EntitySet<USysXMLDataExchangeItem>
	{
		public USysXMLDataExchangeSet()
		{
		}

		public override Type EntityType { get { return typeof( USysXMLDataExchangeItem ); } }

		#region CRUD Operations

		public static USysXMLDataExchangeSet Fetch(IEntityAdapter adapter)
		{
			return USysXMLDataExchangeSet.Fetch( adapter, false );
		}

		/// <summary>
		/// Adds no clause parameters, so the request carries only the snapshot flag and does not
		/// filter by Group or TableID.
		/// </summary>
		public static USysXMLDataExchangeSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{

			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return USysXMLDataExchangeSet.Fetch( adapter, parameters );
		}

		public static USysXMLDataExchangeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysXMLDataExchangeSet>( parameters );
		}

		/// <summary>
		/// Both conditions are equality tests added to one predicate collection. An item matches
		/// only when Group equals group and TableID equals tableID. For example, group "G" with
		/// tableID 7 does not match an item holding "G" and 8.
		/// </summary>
		public USysXMLDataExchangeItem FindItem( string group, int tableID )
		{
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals( USysXMLDataExchangeItem.GroupFieldID, group );
			predicateProperties.AddEquals( USysXMLDataExchangeItem.TableIDFieldID, tableID );
			return this.FindFirst( predicateProperties );
		}
		#endregion
	} // Class: USysXMLDataExchangeSet
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application
