/*
 * Holds a collection of USysTablesItem. Static Fetch overloads load it through an IEntityAdapter,
 * and FindItem looks up an entry among the items already in the set.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	[Serializable]
	public class USysTablesSet : EntitySet<USysTablesItem>
	{
		public USysTablesSet()
		{
		}

		public override Type EntityType { get { return typeof( USysTablesItem ); } }

		#region CRUD Operations

		public static USysTablesSet Fetch(IEntityAdapter adapter)
		{
			return USysTablesSet.Fetch( adapter, false );
		}

		/// <summary>
		/// Adds no clause parameters, so the request carries only the snapshot flag and is not
		/// filtered by key.
		/// </summary>
		public static USysTablesSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{

			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return USysTablesSet.Fetch( adapter, parameters );
		}

		public static USysTablesSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysTablesSet>( parameters );
		}

		/// <summary>
		/// Searches this set by the Table field alone, using the single-field FindFirst overload.
		/// </summary>
		public USysTablesItem FindItem( string table )
		{
			return this.FindFirst( USysTablesItem.TableFieldID, table );
		}
		#endregion
	} // Class: USysTablesSet
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application
